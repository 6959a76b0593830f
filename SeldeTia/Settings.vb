' Holds the program's configuration as one object made of private fields with default values. Each
' field is exposed through a public read/write property that stores and returns the value
' unchanged. The System.Xml.Serialization import and the XmlElement attribute on Hosts fit the
' class to XmlSerializer. That serializer writes public read/write properties and skips private
' fields and constants, so the properties alone define the saved shape. No property validates its
' value or depends on another, so callers decide the meaning and range of every value.
Imports System
Imports System.Xml
Imports System.Xml.Serialization


''' <summary>
''' XmlSerializer takes element names from the property names, so renaming a property such as
''' Username or AutoVerCheck leaves the matching element in existing files unread. The property then
''' keeps its field default.
''' </summary>
Public Class Settings

#Region "Members"
    Private m_UpdateEnabled As Boolean = True
    Private m_UserName As String = ""
    Private m_Password As String = ""
    Private m_UseSSL As Boolean = True

    ''' <summary>
    ''' New HostInfo(-1) {} is an array with upper bound -1, meaning zero elements, so a new
    ''' Settings starts with an empty host list rather than Nothing.
    ''' </summary>
    Private m_Hosts() As HostInfo = New HostInfo(-1) {}
    Private m_LastUpdatedIP As String = ""
    ''' <summary>
    ''' The string literal is converted to a DateTime when the field initializes. 1/1/1900 reads the
    ''' same whether the culture puts the day or the month first, so this default does not vary with
    ''' the machine's date format.
    ''' </summary>
    Private m_LastUpdatedDT As DateTime = "1/1/1900"
    Private m_LastIPCheckDT As DateTime = "1/1/1900"
    ''' <summary>
    ''' A constant belongs to the type rather than to an instance, so it is never serialized and
    ''' stays the same for every Settings object.
    ''' </summary>
    Public Const UpdateInterval As Integer = 10

    Private m_UseProxy As Boolean = False
    Private m_ProxyHost As String = ""
    Private m_ProxyPort As Integer = 0
    Private m_ProxyUsername As String = ""
    Private m_ProxyPassword As String = ""

    Private m_AutoStartMode As Integer = 0

    ''' <summary>
    ''' LogLevel starts at 1 and LogPurgeSize at 100. The setters store any integer, including zero
    ''' or negative ones, without a range check.
    ''' </summary>
    Private m_LogLevel As Integer = 1
    Private m_LogPurgeSize As Integer = 100

    ''' <summary>
    ''' -1 is the default detection method. The setter accepts any integer, so any mapping of
    ''' numbers to methods lives in the code that reads this value.
    ''' </summary>
    Private m_IPDetectMethod As Integer = -1
    Private m_CustomDetectURL As String = ""
    Private m_CustomDetectPos As Integer = 0
    Private m_CustomDetectUsername As String = ""
    Private m_CustomDetectPassword As String = ""
    Private m_CustomMACAddress As String = ""

    Private m_AutoVercheck As Boolean = True
    Private m_VerCheckInterval As Integer = 14
    Private m_LastVerCheckDT As DateTime = "1/1/1900"
#End Region

#Region "Properties"
    Public Property UpdateEnabled() As Boolean
        Get
            Return m_UpdateEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_UpdateEnabled = Value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return m_UserName
        End Get
        Set(ByVal Value As String)
            m_UserName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return m_Password
        End Get
        Set(ByVal Value As String)
            m_Password = Value
        End Set
    End Property

    Public Property UseSSL() As Boolean
        Get
            Return m_UseSSL
        End Get
        Set(ByVal Value As Boolean)
            m_UseSSL = Value
        End Set
    End Property

    Public Property UseProxy() As Boolean
        Get
            Return m_UseProxy
        End Get
        Set(ByVal Value As Boolean)
            m_UseProxy = Value
        End Set
    End Property

    Public Property ProxyHost() As String
        Get
            Return m_ProxyHost
        End Get
        Set(ByVal Value As String)
            m_ProxyHost = Value
        End Set
    End Property

    Public Property ProxyPort() As Integer
        Get
            Return m_ProxyPort
        End Get
        Set(ByVal Value As Integer)
            m_ProxyPort = Value
        End Set
    End Property

    Public Property ProxyUsername() As String
        Get
            Return m_ProxyUsername
        End Get
        Set(ByVal Value As String)
            m_ProxyUsername = Value
        End Set
    End Property

    Public Property ProxyPassword() As String
        Get
            Return m_ProxyPassword
        End Get
        Set(ByVal Value As String)
            m_ProxyPassword = Value
        End Set
    End Property

    Public Property AutoStartMode() As Integer
        Get
            Return m_AutoStartMode
        End Get
        Set(ByVal Value As Integer)
            m_AutoStartMode = Value
        End Set
    End Property

    Public Property LogLevel() As Integer
        Get
            Return m_LogLevel
        End Get
        Set(ByVal Value As Integer)
            m_LogLevel = Value
        End Set
    End Property

    Public Property LogPurgeSize() As Integer
        Get
            Return m_LogPurgeSize
        End Get
        Set(ByVal Value As Integer)
            m_LogPurgeSize = Value
        End Set
    End Property

    ''' <summary>
    ''' On an array property, XmlElement with ElementName HostInfo makes XmlSerializer write each
    ''' item as a sibling HostInfo element directly inside Settings, with no wrapping Hosts element.
    ''' </summary>
    <XmlElement(ElementName:="HostInfo")> _
    Public Property Hosts() As HostInfo()
        Get
            ' The setter accepts Nothing, so the getter swaps Nothing for an empty array. Callers
            ' can then loop over Hosts or read its Length without a null check.
            If m_Hosts Is Nothing Then
                m_Hosts = New HostInfo(-1) {}
            End If
            ' The stored array itself is returned, so changing its elements changes these settings
            ' directly.
            Return m_Hosts
        End Get
        Set(ByVal Value As HostInfo())
            ' No copy is made: the caller's array becomes the stored one, and later changes to it
            ' show up here.
            m_Hosts = Value
        End Set
    End Property

    Public Property LastUpdatedIP() As String
        Get
            Return m_LastUpdatedIP
        End Get
        Set(ByVal Value As String)
            m_LastUpdatedIP = Value
        End Set
    End Property

    Public Property LastUpdatedDT() As DateTime
        Get
            Return m_LastUpdatedDT
        End Get
        Set(ByVal Value As DateTime)
            m_LastUpdatedDT = Value
        End Set
    End Property
    Public Property LastIPCheckDT() As DateTime
        Get
            Return m_LastIPCheckDT
        End Get
        Set(ByVal Value As DateTime)
            m_LastIPCheckDT = Value
        End Set
    End Property

    Public Property IPDetectMethod() As Integer
        Get
            Return m_IPDetectMethod
        End Get
        Set(ByVal Value As Integer)
            m_IPDetectMethod = Value
        End Set
    End Property

    Public Property CustomDetectURL() As String
        Get
            Return m_CustomDetectURL
        End Get
        Set(ByVal Value As String)
            m_CustomDetectURL = Value
        End Set
    End Property

    Public Property CustomDetectPos() As Integer
        Get
            Return m_CustomDetectPos
        End Get
        Set(ByVal Value As Integer)
            m_CustomDetectPos = Value
        End Set
    End Property

    Public Property CustomDetectUsername() As String
        Get
            Return m_CustomDetectUsername
        End Get
        Set(ByVal Value As String)
            m_CustomDetectUsername = Value
        End Set
    End Property

    Public Property CustomDetectPassword() As String
        Get
            Return m_CustomDetectPassword
        End Get
        Set(ByVal Value As String)
            m_CustomDetectPassword = Value
        End Set
    End Property

    Public Property CustomMACAddress() As String
        Get
            Return m_CustomMACAddress
        End Get
        Set(ByVal Value As String)
            m_CustomMACAddress = Value
        End Set
    End Property

    Public Property AutoVerCheck() As Boolean
        Get
            Return m_AutoVercheck
        End Get
        Set(ByVal Value As Boolean)
            m_AutoVercheck = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 14. This class fixes no unit, and zero or negative values are stored as given.
    ''' </summary>
    Public Property VerCheckInterval() As Integer
        Get
            Return m_VerCheckInterval
        End Get
        Set(ByVal Value As Integer)
            m_VerCheckInterval = Value
        End Set
    End Property

    Public Property LastVerCheckDT() As DateTime
        Get
            Return m_LastVerCheckDT
        End Get
        Set(ByVal Value As DateTime)
            m_LastVerCheckDT = Value
        End Set
    End Property
#End Region

End Class
