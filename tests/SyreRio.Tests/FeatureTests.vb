Imports Microsoft.Win32
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

''' <summary>
''' One test for each thing the program does, through its own classes as MainFrame and
''' SyreRioManager join them, against the provider's stand-in.
''' </summary>
Public Class FeatureTests
    Inherits Sandbox

    ''' <summary>
    ''' The order of these three hosts matters: the group headers and the fetched systems are both
    ''' compared in this order.
    ''' </summary>
    Private Shared ReadOnly DemoHosts As String() = {"home.demo.syrerio.org", "office.demo.statdns.org", "shop.demo-custom.net"}

    Private Function DemoHostInfos() As HostInfo()
        ' The first host keeps Host's default system; the other two are set to Static and Custom.
        Return {Host(DemoHosts(0)), Host(DemoHosts(1), SyreRioServiceEnum.Static), Host(DemoHosts(2), SyreRioServiceEnum.Custom)}
    End Function

    <Fact>
    Public Sub DesktopStartShowsHomeWithTheAccountsHosts()
        OnUI(Sub()
                 WriteSettings(hosts:=DemoHostInfos())

                 Dim mf As MainFrame = Track(New MainFrame)
                 Dim home As ucHome = ScreenOf(Of ucHome)(mf)
                 Dim lvw As ListView = Find(Of ListView)(home, "lvwMain")

                 ' The list can fill after the frame is built, so the count is polled. Items are
                 ' then indexed by host name as their key.
                 Assert.True(WaitFor(Function() lvw.Items.Count = 3))
                 Assert.True(mf.Visible)
                 Assert.Equal("SyreRio Updater", mf.Text)
                 Assert.Equal("demo", Find(Of Label)(home, "lblUsername").Text)
                 Assert.Equal({"Dynamic DNS", "Static DNS", "Custom DNS"}, DemoHosts.Select(Function(h) lvw.Items(h).Group.Header).ToArray())
                 ' The check that Init starts shows the address that checkip saw.
                 Assert.True(WaitFor(Function() Find(Of Label)(home, "lblIP").Text = "127.0.0.1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub TrayStartStaysHiddenAndKeepsTheHostsUpdated()
        OnUI(Sub()
                 WriteSettings(hosts:=DemoHostInfos())

                 Dim mf As MainFrame = Track(New MainFrame(True))
                 ' The window's timer first ticks while the update that Init's check asks for is
                 ' between its hosts: the update waits for the tick, and the timer starts once it
                 ' waits.
                 Dim tmr As Windows.Forms.Timer = CType(Member(mf, "tmrUI"), Windows.Forms.Timer)
                 tmr.Enabled = False
                 ' Two events hand control between threads: the logging thread sets updating, and
                 ' the first timer tick sets ticked.
                 Dim updating As New Threading.ManualResetEvent(False)
                 Dim ticked As New Threading.ManualResetEvent(False)
                 AddHandler tmr.Tick, Sub() ticked.Set()
                 AddHandler mf.Manager.LogEvent, Sub(eType, sMsg)
                                                     ' The run is held inside the update, on the thread
                                                     ' that logs "Updating: ", until the timer has ticked
                                                     ' once.
                                                     If sMsg.StartsWith("Updating: ") Then updating.Set() : ticked.WaitOne()
                                                 End Sub
                 ' WaitOne(0) only polls, so the test thread is not blocked while it waits.
                 Assert.True(WaitFor(Function() updating.WaitOne(0)))
                 tmr.Enabled = True

                 Assert.True(CType(Member(mf, "niMain"), NotifyIcon).Visible)
                 Assert.True(WaitFor(Function() SavedSettings().LastUpdatedIP = "127.0.0.1"))
                 ' After a full update and save, the tray start still shows no window.
                 Assert.False(mf.Visible)
                 Assert.All(SavedSettings().Hosts, Sub(h) Assert.Equal("127.0.0.1", h.LastPostedIP))
             End Sub)
    End Sub

    <Fact>
    Public Sub LoginListsTheHostsInTheirSystemsAndKeepsAKnownHostsState()
        OnUI(Sub()
                 Dim known As HostInfo = Host(DemoHosts(0))
                 known.Status = HostStatusEnum.Warning
                 known.StatusMsg = "kept"
                 ' The "gone" host is not in the account, so the fetch must drop it.
                 WriteSettings(hosts:={known, Host("gone.demo.syrerio.org")})
                 Dim mgr As SyreRioManager = Manager()

                 Assert.True(mgr.FetchHostNames())

                 Dim hosts As HostInfo() = mgr.Settings.Hosts
                 ' The fetched list follows the account, in DemoHosts order, and the unknown host
                 ' is gone.
                 Assert.Equal(DemoHosts, hosts.Select(Function(h) h.Hostname).ToArray())
                 Assert.Equal({SyreRioServiceEnum.Syrerio, SyreRioServiceEnum.Static, SyreRioServiceEnum.Custom}, hosts.Select(Function(h) h.System).ToArray())
                 ' A host already known keeps its saved status and message through the fetch.
                 Assert.Equal("kept", hosts(0).StatusMsg)
                 Assert.Equal(HostStatusEnum.Warning, hosts(0).Status)
                 ' The newly listed static host has never posted an address, so it needs an
                 ' update.
                 Assert.True(hosts(1).NeedsUpdate("127.0.0.1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub LoginWithHostsInOneSystemListsOnlyThatSystemsHosts()
        OnUI(Sub()
                 WriteSettings(Sub(s)
                                   s.Username = "other"
                                   s.Password = "other123"
                               End Sub)
                 Dim mgr As SyreRioManager = Manager()

                 Assert.True(mgr.FetchHostNames())

                 ' The "other" account lists just one host, and only in the Syrerio system.
                 Dim hi As HostInfo = Assert.Single(mgr.Settings.Hosts)
                 Assert.Equal("other.syrerio.org", hi.Hostname)
                 Assert.Equal(SyreRioServiceEnum.Syrerio, hi.System)
             End Sub)
    End Sub

    <Fact>
    Public Sub UpdateCyclePostsEachHostWithTheAddressCheckipReturned()
        OnUI(Sub()
                 WriteSettings(hosts:=DemoHostInfos())
                 Dim mgr As SyreRioManager = Manager()

                 mgr.StartServer()

                 ' Polling the saved file rather than memory shows that the run also saved its
                 ' results.
                 Assert.True(WaitFor(Function() SavedSettings().LastUpdatedIP = "127.0.0.1"))
                 Dim saved As Settings = SavedSettings()
                 ' The run stamps LastUpdatedDT at the time of the run, so it falls within the
                 ' last minute.
                 Assert.True(saved.LastUpdatedDT > Date.Now.AddMinutes(-1))
                 Assert.All(saved.Hosts, Sub(h)
                                             Assert.Equal("127.0.0.1", h.LastPostedIP)
                                             Assert.Equal(HostStatusEnum.OK, h.Status)
                                         End Sub)
             End Sub)
    End Sub

    <Fact>
    Public Sub HostDetailsOkMarksTheHostAndCancelLeavesIt()
        OnUI(Sub()
                 Dim hi As HostInfo = Host(DemoHosts(0))
                 hi.LastPostedIP = "127.0.0.1"
                 hi.IsDirty = False

                 Dim fCancel As frmHost = Track(New frmHost(hi))
                 fCancel.Show()
                 Find(Of CheckBox)(fCancel, "chkWildcard").Checked = True
                 ' Cancel discards the ticked box: the host stays clean and needs no update at its
                 ' posted address.
                 Find(Of Button)(fCancel, "Cancel_Button").PerformClick()
                 Assert.False(hi.Wildcard)
                 Assert.False(hi.NeedsUpdate("127.0.0.1"))

                 Dim fOK As frmHost = Track(New frmHost(hi))
                 fOK.Show()
                 Find(Of CheckBox)(fOK, "chkWildcard").Checked = True
                 Find(Of TextBox)(fOK, "txtMX").Text = "mx.demo.syrerio.org"
                 Find(Of Button)(fOK, "OK_Button").PerformClick()
                 Assert.Equal(DialogResult.OK, fOK.DialogResult)
                 Assert.True(hi.Wildcard)
                 Assert.Equal("mx.demo.syrerio.org", hi.MxRecord)
                 ' OK copies the wildcard and MX values and marks the host dirty. A dirty host
                 ' needs an update even at the same address, unlike after Cancel.
                 Assert.True(hi.IsDirty)
                 Assert.True(hi.NeedsUpdate("127.0.0.1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ViewLogReadsTheManagersEntriesBackFromLogTxt()
        OnUI(Sub()
                 WriteSettings(Sub(s) s.Password = "wrong")
                 Dim mgr As SyreRioManager = Manager()
                 ' The refused fetch logs an error to Log.txt, which the view below reads back.
                 Assert.False(mgr.FetchHostNames())

                 Dim host As Form = Track(New Form)
                 Dim log As New ucLog(Nothing)
                 host.Controls.Add(log)
                 host.Show()
                 log.SetMode(False)
                 Find(Of Button)(log, "cmdRefresh").PerformClick()

                 Dim rows As ListViewItem() = Find(Of ListView)(log, "lvwMain").Items.Cast(Of ListViewItem)().ToArray()
                 Dim err As ListViewItem = rows.Single(Function(r) r.SubItems(2).Text.StartsWith("Error retrieving hostnames: "))
                 ' Error rows are painted red.
                 Assert.Equal(Drawing.Color.Red, err.BackColor)
                 Assert.Contains(rows, Function(r) r.SubItems(2).Text.StartsWith("Settings loaded from "))

                 ' A log that can't be read empties the view and says why.
                 File.Delete(Path.Combine(DataDir, "Log.txt"))
                 ' A missing Log.txt makes Refresh show exactly one dialog and leave the list
                 ' empty.
                 Assert.Equal(1, DialogsClosed(Sub() Find(Of Button)(log, "cmdRefresh").PerformClick()))
                 Assert.Empty(Find(Of ListView)(log, "lvwMain").Items)
             End Sub)
    End Sub

    <Fact>
    Public Sub ConfigurationSettingsSaveTheScreenAndWriteTheRunKey()
        OnUI(Sub()
                 WriteSettings(hosts:=DemoHostInfos())
                 Dim mf As MainFrame = Track(New MainFrame)
                 ' The first check and update log from the workers; the save below logs too, after them.
                 Assert.True(WaitFor(Function() SavedSettings().LastUpdatedIP = "127.0.0.1"))
                 mf.LoadOptions()
                 Dim opts As ucOptions = ScreenOf(Of ucOptions)(mf)

                 Find(Of TextBox)(opts, "txtProxyUsername").Text = "proxyuser"
                 ' Index 1 is saved as log level 1.
                 Find(Of ComboBox)(opts, "cboLogLevel").SelectedIndex = 1
                 ' ValidateData saves the screen when it passes.
                 Assert.True(opts.ValidateData())
                 Assert.Equal("proxyuser", SavedSettings().ProxyUsername)
                 Assert.Equal(1, SavedSettings().LogLevel)

                 Dim run As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                 ' SelectedIndex takes the enum value directly, so the enum values match the
                 ' combo's positions.
                 Find(Of ComboBox)(opts, "cboAutoStartMode").SelectedIndex = StartupModeEnum.WithWindows
                 Dim sValue As String = CStr(run.GetValue("SyreRio Updater"))
                 ' The Run value is the quoted path of SyreRioUpdaterSvc.exe followed by "
                 ' -trayicon".
                 Assert.EndsWith("SyreRioUpdaterSvc.exe"" -trayicon", sValue)
                 Assert.StartsWith("""", sValue)
                 Assert.Equal(StartupModeEnum.WithWindows, CType(SavedSettings().AutoStartMode, StartupModeEnum))

                 Find(Of ComboBox)(opts, "cboAutoStartMode").SelectedIndex = StartupModeEnum.Manual
                 ' Switching back to Manual removes the Run value.
                 Assert.Null(run.GetValue("SyreRio Updater"))
             End Sub)
    End Sub

    <Fact>
    Public Sub VersionCheckTellsWhetherANewerBuildExists()
        OnUI(Sub()
                 Directory.CreateDirectory(Path.Combine(WebRoot, "updater"))
                 Dim sVersionFile As String = Path.Combine(WebRoot, "updater", "version.txt")
                 WriteSettings()
                 Dim mgr As SyreRioManager = Manager()

                 ' Build 7 counts as newer than the test assembly's build, and the URL is handed
                 ' back through sURL.
                 File.WriteAllText(sVersionFile, "7 http://www.syrerio.com/updater/new.msi" & vbCrLf)
                 Dim sURL As String = ""
                 Assert.True(mgr.CheckForNewVersion(sURL))
                 Assert.Equal("http://www.syrerio.com/updater/new.msi", sURL)

                 File.WriteAllText(sVersionFile, GetType(SyreRioManager).Assembly.GetName().Version.Build & " http://www.syrerio.com/updater/same.msi")
                 sURL = ""
                 ' An equal build number is not newer, and sURL is left as it was, "".
                 Assert.False(mgr.CheckForNewVersion(sURL))
                 Assert.Equal("", sURL)

                 ' An error page in place of the version file is no new version.
                 File.WriteAllText(sVersionFile, "<html>Service Unavailable</html>")
                 ' Text with no leading number is treated as no new version.
                 Assert.False(mgr.CheckForNewVersion(sURL))
             End Sub)
    End Sub

    <Fact>
    Public Sub DiagnosticsReportHoldsSettingsHostsAndLogButNoPassword()
        OnUI(Sub()
                 WriteSettings(Sub(s)
                                   s.ProxyUsername = "proxyuser"
                                   s.ProxyPassword = "proxysecret"
                                   s.CustomDetectPassword = "customsecret"
                               End Sub, {Host(DemoHosts(0))})
                 Dim mf As MainFrame = Track(New MainFrame)
                 ' Saved once the update run is over, so its log entries are all in.
                 Assert.True(WaitFor(Function() SavedSettings().LastUpdatedIP = "127.0.0.1"))

                 Dim f As frmDiag = Track(New frmDiag(mf))
                 f.Show()
                 Dim sReport As String = Find(Of TextBox)(f, "txtReport").Text

                 Assert.Contains("Username: demo", sReport)
                 Assert.Contains("ProxyUsername: proxyuser", sReport)
                 Assert.Contains("Current IP: 127.0.0.1", sReport)
                 Assert.Contains(DemoHosts(0) & " (Dynamic DNS): OK", sReport)
                 Assert.Contains(DemoHosts(0) & " successfully updated", sReport)
                 Assert.DoesNotContain("demo123", sReport)
                 ' "secret" covers both the proxy and the custom-detect passwords; the account
                 ' password "demo123" must not appear either.
                 Assert.DoesNotContain("secret", sReport)
             End Sub)
    End Sub

    <Fact>
    Public Sub CustomPageIsReadAtItsPosition()
        OnUI(Sub()
                 File.WriteAllText(Path.Combine(WebRoot, "myip.html"), "Router 192.168.1.1 - WAN 198.51.100.7 - DNS 192.0.2.53")
                 WriteSettings(Sub(s)
                                   s.IPDetectMethod = IPDetectionMethodEnum.Custom
                                   s.CustomDetectURL = "http://router.example.net/myip.html"
                                   s.CustomDetectPos = 1
                               End Sub, {Host(DemoHosts(0))})
                 Dim mgr As SyreRioManager = Manager()

                 mgr.StartServer()

                 Assert.True(WaitFor(Function() mgr.CurrentIP <> ""))
                 Assert.Equal("198.51.100.7", mgr.CurrentIP)
             End Sub)
    End Sub

    <Fact>
    Public Sub NetworkInterfaceIsPickedByItsMAC()
        OnUI(Sub()
                 ' This takes the first adapter that is not loopback and has an IPv4 address.
                 ' First throws if there is none, so the test needs such an adapter on the
                 ' machine.
                 Dim ni As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces().First(Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso n.GetIPProperties().UnicastAddresses.Any(Function(a) a.Address.AddressFamily = AddressFamily.InterNetwork))
                 Dim sIP As String = ni.GetIPProperties().UnicastAddresses.First(Function(a) a.Address.AddressFamily = AddressFamily.InterNetwork).Address.ToString
                 WriteSettings(Sub(s)
                                   s.IPDetectMethod = IPDetectionMethodEnum.Direct
                                   ' BitConverter.ToString writes the MAC as dash-separated hex
                                   ' pairs, the same form used in the fallback test.
                                   s.CustomMACAddress = BitConverter.ToString(ni.GetPhysicalAddress().GetAddressBytes())
                               End Sub, {Host(DemoHosts(0))})
                 Dim mgr As SyreRioManager = Manager()

                 mgr.StartServer()

                 Assert.True(WaitFor(Function() mgr.CurrentIP <> ""))
                 ' The address found must be that adapter's first IPv4 address.
                 Assert.Equal(sIP, mgr.CurrentIP)
             End Sub)
    End Sub

End Class
