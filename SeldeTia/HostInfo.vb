Imports System
Imports System.Xml.Serialization

''' <summary>
''' One host of the account, kept in Settings.Hosts and written by XmlSerializer as a HostInfo
''' element. Changing a field that the user edits marks the host dirty, so that it is posted at the
''' next update. IsDirty is declared last: XmlSerializer reads the elements in declaration order, so
''' the stored flag is restored after the other setters have run while the file loads.
''' </summary>
Public Class HostInfo

#Region "Members"
    Private m_Hostname As String = ""
    Private m_System As SyreRioServiceEnum = SyreRioServiceEnum.Syrerio
    Private m_Status As HostStatusEnum = HostStatusEnum.OK
    Private m_StatusMsg As String = ""
    Private m_UpdateEnabled As Boolean = True
    Private m_LastPostedIP As String = ""
    Private m_LastPostedDT As DateTime = "1/1/1900"
    Private m_Wildcard As Boolean = False
    Private m_MxRecord As String = ""
    Private m_MxIsBackup As Boolean = False
    Private m_IsOffline As Boolean = False
    Private m_IsDirty As Boolean = False
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    Public Sub New(ByVal sHostname As String, ByVal eSystem As SyreRioServiceEnum, ByVal bWildcard As Boolean)
        m_Hostname = sHostname
        m_System = eSystem
        m_Wildcard = bWildcard
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' A host with updating off never needs an update; otherwise it does when it was changed or
    ''' when the address last posted is not the current one.
    ''' </summary>
    Public Function NeedsUpdate(ByVal sCurrentIP As String) As Boolean
        If Not m_UpdateEnabled Then Return False
        Return m_IsDirty OrElse m_LastPostedIP <> sCurrentIP
    End Function
#End Region

#Region "Properties"
    Public Property Hostname() As String
        Get
            Return m_Hostname
        End Get
        Set(ByVal Value As String)
            m_Hostname = Value
        End Set
    End Property

    Public Property System() As SyreRioServiceEnum
        Get
            Return m_System
        End Get
        Set(ByVal Value As SyreRioServiceEnum)
            m_System = Value
        End Set
    End Property

    Public Property Status() As HostStatusEnum
        Get
            Return m_Status
        End Get
        Set(ByVal Value As HostStatusEnum)
            m_Status = Value
        End Set
    End Property

    Public Property StatusMsg() As String
        Get
            Return m_StatusMsg
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_StatusMsg = Value
        End Set
    End Property

    Public Property LastPostedIP() As String
        Get
            Return m_LastPostedIP
        End Get
        Set(ByVal Value As String)
            m_LastPostedIP = Value
        End Set
    End Property

    Public Property LastPostedDT() As DateTime
        Get
            Return m_LastPostedDT
        End Get
        Set(ByVal Value As DateTime)
            m_LastPostedDT = Value
        End Set
    End Property

    Public Property UpdateEnabled() As Boolean
        Get
            Return m_UpdateEnabled
        End Get
        Set(ByVal Value As Boolean)
            If m_UpdateEnabled <> Value Then m_IsDirty = True
            m_UpdateEnabled = Value
        End Set
    End Property

    Public Property Wildcard() As Boolean
        Get
            Return m_Wildcard
        End Get
        Set(ByVal Value As Boolean)
            If m_Wildcard <> Value Then m_IsDirty = True
            m_Wildcard = Value
        End Set
    End Property

    Public Property MxRecord() As String
        Get
            Return m_MxRecord
        End Get
        Set(ByVal Value As String)
            If m_MxRecord <> Value Then m_IsDirty = True
            m_MxRecord = Value
        End Set
    End Property

    Public Property MxIsBackup() As Boolean
        Get
            Return m_MxIsBackup
        End Get
        Set(ByVal Value As Boolean)
            If m_MxIsBackup <> Value Then m_IsDirty = True
            m_MxIsBackup = Value
        End Set
    End Property

    Public Property IsOffline() As Boolean
        Get
            Return m_IsOffline
        End Get
        Set(ByVal Value As Boolean)
            If m_IsOffline <> Value Then m_IsDirty = True
            m_IsOffline = Value
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return m_IsDirty
        End Get
        Set(ByVal Value As Boolean)
            m_IsDirty = Value
        End Set
    End Property
#End Region

End Class
