' STAND-IN: not the provider's web service, which cannot be had here. A small HTTP server that
' plays it for the updater, reached as an HTTP proxy (the request line carries the full address):
' checkip, /text/gethostlist, /nic/update, and files from a folder for any other path.

Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class ProviderServer

    Private Class Account
        Public Password As String
        Public Hosts As New List(Of String())   ' {system, hostname}
    End Class

    Private ReadOnly m_Accounts As New Dictionary(Of String, Account)
    Private ReadOnly m_LastIP As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly m_WebRoot As String
    Private m_Listener As HttpListener
    Private m_Thread As Thread

    ''' <summary>
    ''' Reads the accounts from sDataFile: "account user password", then one "system hostname" line
    ''' for each of that account's hosts; # starts a comment. Other paths are served from sWebRoot.
    ''' </summary>
    Public Sub New(ByVal sDataFile As String, ByVal sWebRoot As String)
        m_WebRoot = sWebRoot
        Dim acct As Account = Nothing
        For Each sLine As String In File.ReadAllLines(sDataFile)
            Dim parts() As String = sLine.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 0 OrElse parts(0).StartsWith("#") Then Continue For
            If parts(0) = "account" Then
                acct = New Account With {.Password = parts(2)}
                m_Accounts(parts(1)) = acct
            Else
                acct.Hosts.Add(New String() {parts(0), parts(1)})
            End If
        Next
    End Sub

    Public Sub Start(ByVal iPort As Integer)
        m_Listener = New HttpListener
        m_Listener.Prefixes.Add("http://+:" & iPort & "/")
        m_Listener.Start()
        m_Thread = New Thread(AddressOf Serve)
        m_Thread.IsBackground = True
        m_Thread.Start()
    End Sub

    Public Sub [Stop]()
        m_Listener.Close()
    End Sub

    Private Sub Serve()
        While m_Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = m_Listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        Dim sHost As String = req.Headers("Host").Split(":"c)(0).ToLower
        Dim sPath As String = req.Url.AbsolutePath
        Dim iStatus As Integer = 200
        Dim body() As Byte

        If sHost.StartsWith("checkip.") Then
            body = Text("<html><head><title>Current IP Check</title></head><body>Current IP Address: " & req.RemoteEndPoint.Address.ToString & "</body></html>")
        ElseIf sPath = "/text/gethostlist" OrElse sPath = "/nic/update" Then
            Dim sUser As String = Nothing
            Dim sPass As String = Nothing
            Dim bAuth As Boolean = ReadBasicAuth(req, sUser, sPass)
            Dim acct As Account = Nothing
            If bAuth AndAlso (Not m_Accounts.TryGetValue(sUser, acct) OrElse acct.Password <> sPass) Then acct = Nothing
            ' No credentials get the challenge; bad ones get it from the host list and "badauth"
            ' from an update.
            If Not bAuth OrElse (acct Is Nothing AndAlso sPath = "/text/gethostlist") Then
                iStatus = 401
                ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""SyreRio""")
                body = Text("badauth")
            ElseIf sPath = "/text/gethostlist" Then
                body = Text(HostList(acct))
            Else
                body = Text(Update(req, acct))
            End If
        Else
            Dim sFile As String = Path.Combine(m_WebRoot, sPath.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar))
            If sPath.Contains("..") OrElse Not File.Exists(sFile) Then
                iStatus = 404
                body = Text("Not Found")
            Else
                body = File.ReadAllBytes(sFile)
            End If
        End If

        Console.WriteLine("{0} {1} http://{2}{3} -> {4}", Date.Now.ToString("HH:mm:ss"), req.HttpMethod, sHost, req.Url.PathAndQuery, iStatus)
        ctx.Response.StatusCode = iStatus
        ctx.Response.ContentLength64 = body.Length
        ctx.Response.OutputStream.Write(body, 0, body.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>
    ''' Three lines, syrerio, statdns and custom, each the system's prefix and the host names, or
    ''' empty for a system in which the account has no host.
    ''' </summary>
    Private Function HostList(ByVal acct As Account) As String
        Dim sb As New StringBuilder
        For Each sSystem As String In New String() {"syrerio", "statdns", "custom"}
            Dim names As New List(Of String)
            For Each h As String() In acct.Hosts
                If h(0) = sSystem Then names.Add(h(1))
            Next
            If names.Count > 0 Then sb.Append(sSystem & ":" & String.Join(",", names.ToArray()))
            sb.Append(vbLf)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The reply to /nic/update, recording the address that a good update posts.
    ''' </summary>
    Private Function Update(ByVal req As HttpListenerRequest, ByVal acct As Account) As String
        If acct Is Nothing Then Return "badauth"
        If String.IsNullOrEmpty(req.UserAgent) Then Return "badagent"
        Dim sSystem As String = req.QueryString("system")
        If sSystem <> "syrerio" AndAlso sSystem <> "statdns" AndAlso sSystem <> "custom" Then Return "badsys"
        Dim sHostname As String = If(req.QueryString("hostname"), "")
        If Not sHostname.Contains(".") Then Return "notfqdn"

        Dim bOwned As Boolean = False
        Dim bFound As Boolean = False
        For Each a As Account In m_Accounts.Values
            For Each h As String() In a.Hosts
                If String.Compare(h(1), sHostname, True) = 0 Then
                    bFound = True
                    If a Is acct Then bOwned = True
                End If
            Next
        Next
        If Not bFound Then Return "nohost"
        If Not bOwned Then Return "!yours"

        Dim sIP As String = req.QueryString("myip")
        If String.IsNullOrEmpty(sIP) Then sIP = req.RemoteEndPoint.Address.ToString
        Dim sLast As String = Nothing
        If m_LastIP.TryGetValue(sHostname, sLast) AndAlso sLast = sIP Then Return "nochg " & sIP
        m_LastIP(sHostname) = sIP
        Return "good " & sIP
    End Function

    Private Shared Function ReadBasicAuth(ByVal req As HttpListenerRequest, ByRef sUser As String, ByRef sPass As String) As Boolean
        Dim sAuth As String = req.Headers("Authorization")
        If sAuth Is Nothing OrElse Not sAuth.StartsWith("Basic ") Then Return False
        Dim sPair As String = Encoding.UTF8.GetString(Convert.FromBase64String(sAuth.Substring(6).Trim))
        Dim i As Integer = sPair.IndexOf(":"c)
        If i < 0 Then Return False
        sUser = sPair.Substring(0, i)
        sPass = sPair.Substring(i + 1)
        Return True
    End Function

    Private Shared Function Text(ByVal s As String) As Byte()
        Return Encoding.UTF8.GetBytes(s)
    End Function

End Class
