Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Xml.Serialization
Imports SyreRioProvider

''' <summary>
''' The program keeps its settings and log in CommonApplicationData and its Run key in the
''' registry, so the tests run one at a time (xunit.runner.json) and each puts those places back.
''' Base of every test: moves the program's data folder aside, starts the provider's stand-in on a
''' free port with a known account, and undoes both afterwards.
''' </summary>
Public MustInherit Class Sandbox
    Implements IDisposable

    Protected Shared ReadOnly DataDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "SyreRioUpdater")
    Protected Shared ReadOnly RegistryDir As String = Path.Combine(Path.GetTempPath(), "syrerio-tests-registry")
    Protected ReadOnly Port As Integer
    Protected ReadOnly WebRoot As String
    Private ReadOnly m_Temp As String = Path.Combine(Path.GetTempPath(), "syrerio-tests-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly m_Backup As String = DataDir & ".before-tests"
    Private ReadOnly m_Provider As ProviderServer
    Private ReadOnly m_Managers As New List(Of SyreRioManager)
    Private ReadOnly m_Forms As New List(Of Form)

    Shared Sub New()
        ' Mono's registry moves here before anything touches it, away from the machine's own.
        Directory.CreateDirectory(Path.Combine(RegistryDir, "LocalMachine/software/microsoft/windows/currentversion/run"))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", RegistryDir)
    End Sub

    Protected Sub New()
        ' A run that died before its Dispose left its own folder and the saved one.
        If Directory.Exists(m_Backup) AndAlso Directory.Exists(DataDir) Then Directory.Delete(DataDir, True)
        If Directory.Exists(DataDir) Then Directory.Move(DataDir, m_Backup)
        WebRoot = Path.Combine(m_Temp, "www")
        Directory.CreateDirectory(WebRoot)
        Dim sData As String = Path.Combine(m_Temp, "accounts.txt")
        File.WriteAllText(sData, "account demo demo123" & vbLf & _
                                 "syrerio home.demo.syrerio.org" & vbLf & _
                                 "statdns office.demo.statdns.org" & vbLf & _
                                 "custom shop.demo-custom.net" & vbLf & _
                                 "account other other123" & vbLf & _
                                 "syrerio other.syrerio.org" & vbLf)
        Port = FreePort()
        m_Provider = New ProviderServer(sData, WebRoot)
        m_Provider.Start(Port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUI(Sub()
                 ' A worker may still be writing the log, and the log file takes one writer at a
                 ' time, so the managers stop logging before they are stopped.
                 For Each m As SyreRioManager In m_Managers.Concat(m_Forms.OfType(Of MainFrame).Select(Function(mf) mf.Manager))
                     m.Settings.LogLevel = 0
                     m.StopServer()
                 Next
                 For Each f As Form In m_Forms
                     f.Dispose()
                 Next
                 ' The check loop sees a stop on its next pass, a second later; what the workers
                 ' still hand to this thread runs before the folder goes.
                 WaitFor(Function() False, 2)
             End Sub)
        m_Provider.Stop()
        If Directory.Exists(DataDir) Then Directory.Delete(DataDir, True)
        If Directory.Exists(m_Backup) Then Directory.Move(m_Backup, DataDir)
        Directory.Delete(m_Temp, True)
    End Sub

    Private Shared s_Loop As Control

    ''' <summary>
    ''' Runs the body on the one thread where the program's windows live and its workers report,
    ''' as in the program, whichever thread xunit calls from.
    ''' </summary>
    Protected Shared Sub OnUI(ByVal body As Action)
        If s_Loop Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    s_Loop = New Control
                                    s_Loop.CreateControl()
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        s_Loop.Invoke(New MethodInvoker(Sub()
                                            Try
                                                body()
                                            Catch ex As Exception
                                                err = ex
                                            End Try
                                        End Sub))
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Protected Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>
    ''' Writes the settings file as a user would have it after logging in through the stand-in,
    ''' then lets the test change it further.
    ''' </summary>
    Protected Sub WriteSettings(Optional ByVal configure As Action(Of Settings) = Nothing, Optional ByVal hosts As HostInfo() = Nothing)
        Dim m As New SyreRioManager(False)
        With m.Settings
            .Username = "demo"
            .Password = "demo123"
            .UseSSL = False
            .UseProxy = True
            .ProxyHost = "127.0.0.1"
            .ProxyPort = Port
            .IPDetectMethod = IPDetectionMethodEnum.WebDetect
            .AutoVerCheck = False
            .LogLevel = 2
            If hosts IsNot Nothing Then .Hosts = hosts
        End With
        If configure IsNot Nothing Then configure(m.Settings)
        m.SaveSettings()
    End Sub

    Protected Shared Function Host(ByVal sName As String, Optional ByVal eSystem As SyreRioServiceEnum = SyreRioServiceEnum.Syrerio) As HostInfo
        Return New HostInfo(sName, eSystem, False)
    End Function

    Protected Function Manager() As SyreRioManager
        Dim m As New SyreRioManager(False)
        m_Managers.Add(m)
        Return m
    End Function

    Protected Function Track(Of T As Form)(ByVal f As T) As T
        m_Forms.Add(f)
        Return f
    End Function

    Protected Shared Function SavedSettings() As Settings
        Using fs As New FileStream(Path.Combine(DataDir, "SyreRioConfig.xml"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Return CType(New XmlSerializer(GetType(Settings)).Deserialize(fs), Settings)
        End Using
    End Function

    ''' <summary>
    ''' Pumps the message loop until the condition holds or the time is up.
    ''' </summary>
    Protected Shared Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal iSeconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(iSeconds)
        While Date.Now < until
            Application.DoEvents()
            Try
                If cond() Then Return True
            Catch ex As Exception
                ' A file that is being written reads as not there yet.
            End Try
            Thread.Sleep(50)
        End While
        Return cond()
    End Function

    ''' <summary>
    ''' Runs the body and closes each dialog or message box that it opens; returns how many it did.
    ''' </summary>
    Protected Shared Function DialogsClosed(ByVal body As Action) As Integer
        Dim closed As New List(Of Form)
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(d) d.Modal AndAlso Not closed.Contains(d)).ToArray()
                                   closed.Add(f)
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            body()
        Finally
            t.Dispose()
        End Try
        Return closed.Count
    End Function

    Protected Shared Function Find(Of T As Control)(ByVal root As Control, ByVal sName As String) As T
        Return CType(root.Controls.Find(sName, True)(0), T)
    End Function

    Protected Shared Function ScreenOf(Of T As Control)(ByVal mf As MainFrame) As T
        Return Find(Of Control)(mf, "picMainFrame").Controls.OfType(Of T)().First()
    End Function

    ''' <summary>
    ''' A Friend property of the program's classes, such as a designer's control, by name.
    ''' </summary>
    Protected Shared Function Member(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o, Nothing)
    End Function

End Class
