Imports System
Imports System.IO
Imports System.Net
Imports System.Reflection

''' <summary>
''' Fetches a page over HTTP(S). A failure (no answer, refused, an HTTP error status) is reported
''' through IsError and ErrorMsg after the call rather than as an exception.
''' </summary>
Public Class HttpHelper

#Region "Members"
    Private m_Username As String = ""
    Private m_Password As String = ""
    Private m_ProxyAddress As String = ""
    Private m_ProxyUsername As String = ""
    Private m_ProxyPassword As String = ""
    Private m_Timeout As Integer = 30
    Private m_UserAgent As String = "SyreRio Updater/" & Assembly.GetExecutingAssembly().GetName().Version.ToString
    Private m_IsError As Boolean = False
    Private m_ErrorMsg As String = ""
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns the body of the page, or "" with IsError set.
    ''' </summary>
    Public Function GetUrl(ByVal sURL As String) As String
        m_IsError = False
        m_ErrorMsg = ""
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(sURL), HttpWebRequest)
            req.Timeout = m_Timeout * 1000
            req.UserAgent = m_UserAgent
            ' Basic auth: the credentials go out once the server asks for them.
            If m_Username.Length > 0 Then
                req.Credentials = New NetworkCredential(m_Username, m_Password)
            End If
            ' host:port; DEFAULTPROXY keeps the system's own proxy, as MainFrame.DoUpdate does.
            If m_ProxyAddress.Length > 0 AndAlso Not m_ProxyAddress.StartsWith("DEFAULTPROXY") Then
                Dim proxy As New WebProxy(m_ProxyAddress, True)
                If m_ProxyUsername.Length > 0 Then
                    proxy.Credentials = New NetworkCredential(m_ProxyUsername, m_ProxyPassword)
                End If
                req.Proxy = proxy
            End If

            Using resp As WebResponse = req.GetResponse()
                Using reader As New StreamReader(resp.GetResponseStream())
                    Return reader.ReadToEnd()
                End Using
            End Using
        Catch ex As Exception
            m_IsError = True
            m_ErrorMsg = ex.Message
            Return ""
        End Try
    End Function
#End Region

#Region "Properties"
    Public Property Username() As String
        Get
            Return m_Username
        End Get
        Set(ByVal Value As String)
            m_Username = Value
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

    ''' <summary>
    ''' host:port of the proxy; empty for none.
    ''' </summary>
    Public Property ProxyAddress() As String
        Get
            Return m_ProxyAddress
        End Get
        Set(ByVal Value As String)
            m_ProxyAddress = Value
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

    ''' <summary>
    ''' In seconds.
    ''' </summary>
    Public Property Timeout() As Integer
        Get
            Return m_Timeout
        End Get
        Set(ByVal Value As Integer)
            m_Timeout = Value
        End Set
    End Property

    Public ReadOnly Property UserAgent() As String
        Get
            Return m_UserAgent
        End Get
    End Property

    Public ReadOnly Property IsError() As Boolean
        Get
            Return m_IsError
        End Get
    End Property

    Public ReadOnly Property ErrorMsg() As String
        Get
            Return m_ErrorMsg
        End Get
    End Property
#End Region

End Class
