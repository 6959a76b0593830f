Imports System.Net
Imports System.Threading

''' <summary>
''' The branches and error paths that the features rest on.
''' </summary>
Public Class EdgeCaseTests
    Inherits Sandbox

    ''' <summary>
    ''' Host name that the demo account owns: posting it with the demo credentials is answered with
    ''' "good" (see the Post check in the no-change test), while a wrong password is refused as
    ''' "Authentication Failed".
    ''' </summary>
    Private Const HomeHost As String = "home.demo.syrerio.org"

    ''' <summary>
    ''' Starts a manager on the given hosts and waits for its first update run to post or fail.
    ''' </summary>
    Private Function RunOnce(ByVal hosts As HostInfo(), Optional ByVal configure As Action(Of Settings) = Nothing) As SyreRioManager
        WriteSettings(configure, hosts)
        Dim mgr As SyreRioManager = Manager()
        mgr.StartServer()
        ' The wait ends once every host either has a posted address or has left the OK status, so
        ' it ends on a refused update as well as on success. A host still OK with an empty
        ' LastPostedIP keeps it waiting.
        Assert.True(WaitFor(Function() mgr.Settings.Hosts.All(Function(h) h.LastPostedIP <> "" OrElse h.Status <> HostStatusEnum.OK)))
        Return mgr
    End Function

    ''' <summary>
    ''' Sends one update for sHost straight through HttpHelper, with the demo credentials and the
    ''' proxy on Port, without going through a manager. The host name is joined into the query as it
    ''' stands, and the address posted is always 127.0.0.1.
    ''' </summary>
    Private Function Post(ByVal sHost As String) As String
        Dim hh As New HttpHelper
        hh.Username = "demo"
        hh.Password = "demo123"
        hh.ProxyAddress = "127.0.0.1:" & Port
        Return hh.GetUrl("http://members.syrerio.org/nic/update?system=syrerio&hostname=" & sHost & "&myip=127.0.0.1")
    End Function

    ''' <summary>
    ''' Each row pairs a host and password with the status text the provider's refusal must produce:
    ''' a bad password, an unknown host, and a host that belongs to another account.
    ''' </summary>
    <Theory>
    <InlineData(HomeHost, "wrong", "Authentication Failed")>
    <InlineData("nohost.demo.syrerio.org", "demo123", "Hostname does not exist")>
    <InlineData("other.syrerio.org", "demo123", "Hostname found, but under a different user account")>
    Public Sub RefusedUpdateIsAnErrorThatTurnsUpdatingOff(ByVal sHost As String, ByVal sPassword As String, ByVal sMsg As String)
        OnUI(Sub()
                 WriteSettings(Sub(s) s.Password = sPassword, {Host(sHost)})
                 Dim mgr As SyreRioManager = Manager()
                 Dim sFailed As String = Nothing
                 ' The handler is attached before StartServer, which is why RunOnce is not used
                 ' here: the event could otherwise fire before anyone listens.
                 AddHandler mgr.UpdateFailed, Sub(sErr) sFailed = sErr
                 mgr.StartServer()

                 Assert.True(WaitFor(Function() sFailed IsNot Nothing))
                 Dim hi As HostInfo = mgr.Settings.Hosts(0)
                 Assert.Equal(HostStatusEnum.Error, hi.Status)
                 Assert.Equal(sMsg, hi.StatusMsg)
                 ' The event text is the host name, then ": ", then the same message that
                 ' StatusMsg holds.
                 Assert.Equal(sHost & ": " & sMsg, sFailed)
                 ' A refusal switches updating off for the host. NeedsUpdate then stays False even
                 ' for an address never posted, so later runs do not retry the refused host.
                 Assert.False(hi.UpdateEnabled)
                 Assert.False(hi.NeedsUpdate("198.51.100.1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub DnsErrorCarriesItsPacketId()
        ' A provider whose name servers fail: checkip answers, every update gets dnserr.
        Dim iPort As Integer = FreePort()
        ' The "+" prefix accepts any Host header on the free port. Setting ProxyPort to iPort
        ' below routes all of the manager's requests here.
        Dim fake As New HttpListener
        fake.Prefixes.Add("http://+:" & iPort & "/")
        fake.Start()
        Dim t As New Thread(Sub()
                                While fake.IsListening
                                    Try
                                        Dim ctx As HttpListenerContext = fake.GetContext()
                                        ' Requests are told apart by their Host header. Those
                                        ' whose header starts with "checkip" get the address line,
                                        ' and every other request gets "dnserr 4711".
                                        Dim b As Byte() = Text.Encoding.ASCII.GetBytes(If(ctx.Request.Headers("Host").StartsWith("checkip"), "Current IP Address: 127.0.0.1", "dnserr 4711"))
                                        ctx.Response.OutputStream.Write(b, 0, b.Length)
                                        ctx.Response.Close()
                                    Catch ex As Exception
                                    End Try
                                End While
                            End Sub)
        ' As a background thread it cannot keep the test process alive if the loop is still
        ' blocked in GetContext.
        t.IsBackground = True
        t.Start()
        Try
            OnUI(Sub()
                     Dim hi As HostInfo = RunOnce({Host(HomeHost)}, Sub(s) s.ProxyPort = iPort).Settings.Hosts(0)
                     Assert.Equal(HostStatusEnum.Error, hi.Status)
                     ' The packet id 4711 from the "dnserr 4711" answer is carried into the
                     ' message after "Packet ID: ".
                     Assert.Equal("DNS Error.  Packet ID: 4711", hi.StatusMsg)
                     Assert.False(hi.UpdateEnabled)
                 End Sub)
        Finally
            fake.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NoChangeIsAWarningAndLogLevelOneKeepsItButNotTheTrace()
        OnUI(Sub()
                 Assert.StartsWith("good", Post(HomeHost))
                 Dim mgr As SyreRioManager = RunOnce({Host(HomeHost)}, Sub(s) s.LogLevel = 1)

                 Dim hi As HostInfo = mgr.Settings.Hosts(0)
                 Assert.Equal(HostStatusEnum.Warning, hi.Status)
                 Assert.Equal("Warning issued for update with no IP change", hi.StatusMsg)
                 Assert.Equal("127.0.0.1", hi.LastPostedIP)
                 ' Unlike the refusals and the DNS error above, a warning leaves updating on.
                 Assert.True(hi.UpdateEnabled)
                 Dim entries As LogEntry() = mgr.LogEntries.Cast(Of LogEntry)().ToArray()
                 Assert.Contains(entries, Function(le) le.EntryType = LogEntryType.Warning AndAlso le.Message = HomeHost & " updated - no change - warning issued")
                 ' Log level 1 keeps the warning entry but records no InfoVerbose trace entries.
                 Assert.DoesNotContain(entries, Function(le) le.EntryType = LogEntryType.InfoVerbose)
             End Sub)
    End Sub

    <Fact>
    Public Sub LogLevelZeroLogsNothing()
        OnUI(Sub()
                 Dim mgr As SyreRioManager = RunOnce({Host(HomeHost)}, Sub(s) s.LogLevel = 0)
                 Assert.Empty(mgr.LogEntries)
                 Dim sLog As String = Path.Combine(DataDir, "Log.txt")
                 ' The test passes if Log.txt is absent, or if it exists but never names the host.
                 Assert.False(File.Exists(sLog) AndAlso File.ReadAllText(sLog).Contains(HomeHost))
             End Sub)
    End Sub

    <Fact>
    Public Sub LogIsTrimmedToItsLaterHalfPastThePurgeSize()
        ' The Guid in "N" format gives a file name that no other run shares.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "syrerio-log-" & Guid.NewGuid.ToString("N") & ".txt")
        Try
            ' The second argument is 1. The size check below allows up to 1024 bytes plus 60 of
            ' slack.
            Dim lg As New Log(sFile, 1)
            For i As Integer = 1 To 40
                lg.WriteToTextLog(LogEntryType.Info, "entry " & i.ToString("00"))
            Next
            Dim lines As String() = File.ReadAllLines(sFile)
            ' Forty writes leave fewer than forty lines, so a trim happened somewhere during the
            ' loop.
            Assert.True(lines.Length < 40)
            Assert.True(New FileInfo(sFile).Length <= 1024 + 60)
            ' The lines written for Info entries start with "0 - ".
            Assert.Equal("0 - ", lines(0).Substring(0, 4))
            Assert.EndsWith("entry 40", lines.Last())
            ' The newest entry survives the trim and the oldest does not.
            Assert.DoesNotContain(lines, Function(l) l.EndsWith("entry 01"))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub StateIsTheWorstHostsAndAConnectionFailureIsAnError()
        OnUI(Sub()
                 Dim warn As HostInfo = Host(HomeHost)
                 warn.Status = HostStatusEnum.Warning
                 warn.StatusMsg = "w"
                 Dim bad As HostInfo = Host("office.demo.statdns.org")
                 bad.Status = HostStatusEnum.Error
                 bad.StatusMsg = "e"
                 ' Only the untouched host and the warning host are saved. The error host is put
                 ' in place later, in memory only.
                 WriteSettings(hosts:={Host("shop.demo-custom.net"), warn})
                 Dim mgr As SyreRioManager = Manager()
                 Dim eState As HostStatusEnum
                 Dim sLines As String() = Nothing

                 mgr.GetState(eState, sLines)
                 Assert.Equal(HostStatusEnum.Warning, eState)
                 ' Only hosts that are not OK contribute a line, each as "host: message". The
                 ' untouched shop host therefore adds nothing.
                 Assert.Equal({HomeHost & ": w"}, sLines)

                 ' Hosts are swapped in memory without reloading. With both states present, Error
                 ' outranks Warning.
                 mgr.Settings.Hosts = {bad, warn}
                 mgr.GetState(eState, sLines)
                 Assert.Equal(HostStatusEnum.Error, eState)

                 ' No proxy listens on the port: the check fails to connect.
                 mgr.Settings.Hosts = {Host(HomeHost)}
                 ' Nothing listens on a fresh free port, so the IP check cannot connect and sets
                 ' LastError.
                 mgr.Settings.ProxyPort = FreePort()
                 mgr.StartServer()
                 Assert.True(WaitFor(Function() mgr.LastError <> ""))
                 mgr.GetState(eState, sLines)
                 Assert.Equal(HostStatusEnum.Error, eState)
                 ' The connection failure turns the overall state to Error even though the single
                 ' host has no error status of its own.
                 Assert.Contains(sLines, Function(l) l.StartsWith("One or more errors occured while connecting"))
             End Sub)
    End Sub

    <Fact>
    Public Sub UnreadableSettingsFilesLeaveTheDefaults()
        ' The application config file sits beside the assembly, not in DataDir. Its content is
        ' kept here so that the Finally block can restore it, or delete it if it did not exist
        ' before.
        Dim sAppFile As String = Path.Combine(Path.GetDirectoryName(GetType(SyreRioManager).Assembly.Location), "SyreRioAppConfig.xml")
        Dim sKept As String = If(File.Exists(sAppFile), File.ReadAllText(sAppFile), Nothing)
        Try
            OnUI(Sub()
                     ' An empty file, as a save cut short leaves it.
                     WriteSettings()
                     File.WriteAllText(sAppFile, "")
                     ' An empty application file still yields a manager, with the default title
                     ' "SyreRio Updater".
                     Assert.Equal("SyreRio Updater", Manager().AppSettings.MainFormTitle)

                     ' The per-user file in DataDir is emptied in the same way; Username then
                     ' falls back to "".
                     File.WriteAllText(Path.Combine(DataDir, "SyreRioConfig.xml"), "")
                     Assert.Equal("", Manager().Settings.Username)
                 End Sub)
        Finally
            If sKept Is Nothing Then File.Delete(sAppFile) Else File.WriteAllText(sAppFile, sKept)
        End Try
    End Sub

    <Fact>
    Public Sub RefusedLoginKeepsTheHostsAndSaysWhy()
        OnUI(Sub()
                 WriteSettings(Sub(s) s.Password = "wrong", {Host(HomeHost)})
                 Dim mgr As SyreRioManager = Manager()
                 ' FetchHostNames reports the refusal by returning False, and puts the HTTP 401
                 ' text into LastError.
                 Assert.False(mgr.FetchHostNames())
                 Assert.Contains("401", mgr.LastError)
                 ' The saved host list is left exactly as it was, rather than being cleared by the
                 ' failed login.
                 Assert.Equal({HomeHost}, mgr.Settings.Hosts.Select(Function(h) h.Hostname).ToArray())
             End Sub)
    End Sub

    <Fact>
    Public Sub InterfaceMethodFallsBackToCheckipWhenNoAdapterMatches()
        OnUI(Sub()
                 Dim mgr As SyreRioManager = RunOnce({Host(HomeHost)}, Sub(s)
                                                                           s.IPDetectMethod = IPDetectionMethodEnum.Direct
                                                                           ' No adapter on the machine has this MAC address, so
                                                                           ' the Direct method finds no match.
                                                                           s.CustomMACAddress = "00-00-5E-00-53-FF"
                                                                       End Sub)
                 ' With no adapter matched, the address comes from the checkip answer served
                 ' through the proxy.
                 Assert.Equal("127.0.0.1", mgr.CurrentIP)
             End Sub)
    End Sub

    <Fact>
    Public Sub LoadedHostIsNotDirtyAndNeedsNoUpdateAtItsPostedAddress()
        OnUI(Sub()
                 Dim hi As HostInfo = Host(HomeHost)
                 hi.Wildcard = True
                 hi.MxRecord = "mx.demo.syrerio.org"
                 hi.IsOffline = True
                 hi.LastPostedIP = "127.0.0.1"
                 ' IsDirty is cleared last, after the other fields are set, so the host is written
                 ' as clean.
                 hi.IsDirty = False
                 WriteSettings(hosts:={hi})

                 Dim loaded As HostInfo = Manager().Settings.Hosts(0)
                 Assert.True(loaded.Wildcard)
                 Assert.False(loaded.IsDirty)
                 ' After loading, the host stays clean. It needs no update at its posted address
                 ' but does need one at any other address.
                 Assert.False(loaded.NeedsUpdate("127.0.0.1"))
                 Assert.True(loaded.NeedsUpdate("198.51.100.1"))
             End Sub)
    End Sub

    <Theory>
    <InlineData("", "8080")>
    <InlineData("127.0.0.1", "eighty")>
    Public Sub ValidateDataRefusesAnEmptyProxyHostOrAPortThatIsNoNumber(ByVal sHost As String, ByVal sPort As String)
        OnUI(Sub()
                 WriteSettings(hosts:={Host(HomeHost)})
                 Dim mf As MainFrame = Track(New MainFrame)
                 mf.LoadOptions()
                 Dim opts As ucOptions = ScreenOf(Of ucOptions)(mf)
                 ' A changed field is needed so that a save, had it happened, would show up in
                 ' SavedSettings.
                 Find(Of TextBox)(opts, "txtProxyUsername").Text = "changed"
                 Find(Of TextBox)(opts, "txtProxyHost").Text = sHost
                 Find(Of TextBox)(opts, "txtProxyPort").Text = sPort

                 ' ValidateData returns False for both an empty proxy host and a non-numeric port.
                 ' The saved ProxyUsername stays "", which shows nothing was written.
                 Assert.False(opts.ValidateData())
                 Assert.Equal("", SavedSettings().ProxyUsername)
             End Sub)
    End Sub

    <Fact>
    Public Sub HomeShowsTheAddressOfEachCheck()
        OnUI(Sub()
                 Dim sPage As String = Path.Combine(WebRoot, "ip.html")
                 ' The file written under WebRoot is what the custom URL below returns. The custom
                 ' method reads the address out of the "WAN" text.
                 File.WriteAllText(sPage, "WAN 203.0.113.5")
                 ' Nothing to post, so no update saves the settings file and redraws Home.
                 Dim hi As HostInfo = Host(HomeHost)
                 hi.UpdateEnabled = False
                 WriteSettings(Sub(s)
                                   s.IPDetectMethod = IPDetectionMethodEnum.Custom
                                   s.CustomDetectURL = "http://router.example.net/ip.html"
                               End Sub, {hi})
                 Dim mf As MainFrame = Track(New MainFrame)
                 Dim lblIP As Label = Find(Of Label)(ScreenOf(Of ucHome)(mf), "lblIP")
                 Assert.True(WaitFor(Function() lblIP.Text = "203.0.113.5"))

                 ' The next check, with the settings file left as it is.
                 File.WriteAllText(sPage, "WAN 203.0.113.9")
                 ' SaveSettings(True) starts another check. The label must follow the new page
                 ' text, even though the settings file itself is unchanged.
                 mf.SaveSettings(True)
                 Assert.True(WaitFor(Function() lblIP.Text = "203.0.113.9"))
             End Sub)
    End Sub

    <Fact>
    Public Sub StartRightAfterAStopKeepsChecking()
        OnUI(Sub()
                 Dim sPage As String = Path.Combine(WebRoot, "ip.html")
                 File.WriteAllText(sPage, "WAN 203.0.113.5")
                 WriteSettings(Sub(s)
                                   s.IPDetectMethod = IPDetectionMethodEnum.Custom
                                   s.CustomDetectURL = "http://router.example.net/ip.html"
                               End Sub, {Host(HomeHost)})
                 Dim mgr As SyreRioManager = Manager()
                 mgr.StartServer()
                 Assert.True(WaitFor(Function() mgr.CurrentIP = "203.0.113.5"))

                 ' The check loop is still ending when the start comes.
                 mgr.StopServer()
                 mgr.StartServer()
                 File.WriteAllText(sPage, "WAN 203.0.113.9")
                 ' Moving the last check 20 minutes back makes a check due, so the restarted loop
                 ' fetches the changed page instead of waiting out its interval.
                 mgr.Settings.LastIPCheckDT = Date.Now.AddMinutes(-20)
                 Assert.True(WaitFor(Function() mgr.CurrentIP = "203.0.113.9"))
             End Sub)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub VersionIsCheckedOnlyWhileAutoVerCheckIsOn(ByVal bAuto As Boolean)
        OnUI(Sub()
                 Directory.CreateDirectory(Path.Combine(WebRoot, "updater"))
                 ' Build number 0 in the version file is never newer, so only the check date shows
                 ' whether a check ran.
                 File.WriteAllText(Path.Combine(WebRoot, "updater", "version.txt"), "0 http://www.syrerio.com/updater/same.msi")
                 WriteSettings(Sub(s) s.AutoVerCheck = bAuto, {Host(HomeHost)})
                 Dim mf As MainFrame = Track(New MainFrame)

                 ' Date's default is year 1, so a year after 2000 means LastVerCheckDT was set by
                 ' a check.
                 Dim checkedAt As Func(Of Boolean) = Function() mf.Manager.Settings.LastVerCheckDT.Year > 2000
                 ' In the False case, WaitFor must give up without the date ever being set.
                 Assert.Equal(bAuto, WaitFor(checkedAt, 4))
             End Sub)
    End Sub

    <Fact>
    Public Sub HttpHelperSendsBasicAuthThroughTheProxyAndReportsFailures()
        Dim hh As New HttpHelper
        hh.ProxyAddress = "127.0.0.1:" & Port
        hh.Timeout = 5

        hh.Username = "demo"
        hh.Password = "demo123"
        ' The host list body starts with "syrerio:" followed by the host name.
        Assert.StartsWith("syrerio:" & HomeHost, hh.GetUrl("http://www.syrerio.com/text/gethostlist"))
        Assert.False(hh.IsError)

        hh.Password = "wrong"
        ' On a refusal GetUrl returns "" and sets IsError, and ErrorMsg carries the 401 status.
        Assert.Equal("", hh.GetUrl("http://www.syrerio.com/text/gethostlist"))
        Assert.True(hh.IsError)
        Assert.Contains("401", hh.ErrorMsg)

        ' The password is still wrong here, yet the missing path reports 404.
        hh.GetUrl("http://www.syrerio.com/no/such/file")
        Assert.Contains("404", hh.ErrorMsg)

        ' A port with no listener still produces an error with non-empty text.
        hh.ProxyAddress = "127.0.0.1:" & FreePort()
        hh.GetUrl("http://www.syrerio.com/text/gethostlist")
        Assert.True(hh.IsError)
        Assert.NotEqual("", hh.ErrorMsg)
    End Sub

End Class
