Imports System

''' <summary>
''' The provider's names and addresses, read by SyreRioManager from SyreRioAppConfig.xml beside the
''' assembly and written there with these defaults when the file is absent.
''' </summary>
Public Class AppSettings

#Region "Members"
    ''' <summary>
    ''' These initializers are the only defaults the class has: there is no constructor, and each
    ''' property keeps its initializer until something assigns it.
    ''' </summary>
    Private m_MainFormTitle As String = "SyreRio Updater"
    Private m_SvcNameShort As String = "SyreRio"
    ''' <summary>
    ''' Ends in a slash, so it addresses a folder on the site rather than one page.
    ''' </summary>
    Private m_HelpFileAddress As String = "http://www.syrerio.com/updater/help/"
    Private m_VersionTxtFileAddress As String = "http://www.syrerio.com/updater/version.txt"
    Private m_AddNewHostURL As String = "http://www.syrerio.com/account/hosts/add"
    Private m_WebSiteURL As String = "http://www.syrerio.com/"
    Private m_SupportEmail As String = "support@syrerio.com"
    ''' <summary>
    ''' A fixed text; the year is not taken from the clock or from the assembly.
    ''' </summary>
    Private m_Copyright As String = "Copyright (c) 2007, SyreRio.com. All rights reserved."
#End Region

#Region "Properties"
    Public Property MainFormTitle() As String
        Get
            Return m_MainFormTitle
        End Get
        Set(ByVal Value As String)
            ' No setter in this class checks its value, so an empty string or Nothing is stored
            ' and returned as given.
            m_MainFormTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' frmDiag joins this with " Updater" for the first line of its report and for the mail
    ''' subject, so the default gives the subject "SyreRio Updater Diagnostics".
    ''' </summary>
    Public Property SvcNameShort() As String
        Get
            Return m_SvcNameShort
        End Get
        Set(ByVal Value As String)
            m_SvcNameShort = Value
        End Set
    End Property

    Public Property HelpFileAddress() As String
        Get
            Return m_HelpFileAddress
        End Get
        Set(ByVal Value As String)
            m_HelpFileAddress = Value
        End Set
    End Property

    Public Property VersionTxtFileAddress() As String
        Get
            Return m_VersionTxtFileAddress
        End Get
        Set(ByVal Value As String)
            m_VersionTxtFileAddress = Value
        End Set
    End Property

    Public Property AddNewHostURL() As String
        Get
            Return m_AddNewHostURL
        End Get
        Set(ByVal Value As String)
            m_AddNewHostURL = Value
        End Set
    End Property

    Public Property WebSiteURL() As String
        Get
            Return m_WebSiteURL
        End Get
        Set(ByVal Value As String)
            m_WebSiteURL = Value
        End Set
    End Property

    ''' <summary>
    ''' Where frmDiag sends the diagnostic report, through the user's mail program.
    ''' </summary>
    Public Property SupportEmail() As String
        Get
            Return m_SupportEmail
        End Get
        Set(ByVal Value As String)
            ' frmDiag puts this value straight after "mailto:" as it stands, while the subject and
            ' body it adds are escaped with Uri.EscapeDataString.
            m_SupportEmail = Value
        End Set
    End Property

    Public Property Copyright() As String
        Get
            Return m_Copyright
        End Get
        Set(ByVal Value As String)
            m_Copyright = Value
        End Set
    End Property
#End Region

End Class
