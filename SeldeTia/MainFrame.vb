Option Strict On

Imports System.IO
Imports System.Net
Imports System.ComponentModel
Imports System.Reflection
Imports System.Resources

Public Class MainFrame
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source of settings, service control and events. WithEvents binds IPChangeDetected, LogEvent
    ''' and UpdateFailed to the handlers below, which may run off the UI thread.
    ''' </summary>
    Private WithEvents m_Mgr As SyreRioManager
    Private m_LogCtl As ucLog
    Private m_HomeCtl As ucHome
    Private m_OptionsCtl As ucOptions
    Private m_SettingsCtl As ucSettings
    ''' <summary>
    ''' Decides what a tray balloon click does: 0 restores the window, 1 opens m_NewVerURL with its
    ''' default handler.
    ''' </summary>
    Private m_BalloonMode As Integer = 0
    Private m_NewVerURL As String = ""
    Private m_ActiveCtl As Control
    ''' <summary>
    ''' Last write time seen for the shared config file. HasFileChanged compares against it, and
    ''' SaveSettings can refresh it so the form's own saves are not taken for outside changes.
    ''' </summary>
    Private m_FileTime As DateTime
    ''' <summary>
    ''' Schedule marker advanced by tmrUI_Tick. It is seeded from the saved LastIPCheckDT and
    ''' reseeded each time the file is reloaded.
    ''' </summary>
    Private m_LastCheckTime As DateTime
    ''' <summary>
    ''' Last status shown. It starts at OK to match the check image Init sets, so a first OK reading
    ''' raises no balloon.
    ''' </summary>
    Private m_Status As HostStatusEnum = HostStatusEnum.OK

    Public Sub New()

        ' The manager is created before InitializeComponent so m_LastCheckTime can be seeded from
        ' its settings. On this path the pages are built later, by Init from the Load handler.
        m_Mgr = New SyreRioManager(False)
        m_LastCheckTime = m_Mgr.Settings.LastIPCheckDT
        InitializeComponent()

        tmrUI.Enabled = False
        Me.Visible = True
        Application.DoEvents()

    End Sub

    Public Sub New(ByVal bMin As Boolean)

        ' This form starts hidden, with only the tray icon visible, so Init is called here
        ' directly; Load later finds m_HomeCtl set and skips a second Init.
        m_Mgr = New SyreRioManager(False)
        m_LastCheckTime = m_Mgr.Settings.LastIPCheckDT
        InitializeComponent()

        tmrUI.Enabled = False
        Me.ShowInTaskbar = False
        niMain.Visible = True
        Me.Visible = False
        Init()
        Application.DoEvents()

    End Sub

    Private Delegate Sub IPChangedCallback(ByVal sOldIP As String, ByVal sNewIP As String)
    Private Delegate Sub InitCallback()

    Private Sub MainFrame_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If running as a standalone process.... load the picture
        Dim sPicPath As String = Assembly.GetExecutingAssembly().Location
        sPicPath = Path.GetDirectoryName(sPicPath)
        sPicPath = Path.Combine(sPicPath, "logo.png")
        If (File.Exists(sPicPath)) Then
            Try
            Catch ex As Exception
            End Try
        End If
        ' Init runs here only on the parameterless constructor path, since the other constructor
        ' has already built the pages.
        Me.Text = m_Mgr.AppSettings.MainFormTitle
        If m_HomeCtl Is Nothing Then Init()
    End Sub

    Private Sub Init()

        ' Each page control is created and added once, then kept. Switching pages later only
        ' brings one to the front in LoadCtl.
        picMainFrame.Controls.Clear()

        m_LogCtl = New ucLog(Me)
        picMainFrame.Controls.Add(m_LogCtl)
        m_HomeCtl = New ucHome(Me)
        picMainFrame.Controls.Add(m_HomeCtl)
        m_OptionsCtl = New ucOptions(Me)
        picMainFrame.Controls.Add(m_OptionsCtl)
        m_SettingsCtl = New ucSettings(Me)
        picMainFrame.Controls.Add(m_SettingsCtl)

        ' A zero-height absolute row hides the status detail row on the home page until tmrUI_Tick
        ' reports a warning or error.
        m_HomeCtl.TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Absolute
        m_HomeCtl.TableLayoutPanel1.RowStyles(1).Height = 0
        m_HomeCtl.picStatus.Image = My.Resources.check32
        m_HomeCtl.txtStatus.Text = ""

        ' The manager has just loaded the file as it stands: tmrUI reloads only a later write.
        HasFileChanged()
        ' The saved UpdateEnabled flag decides the starting state. StartServer and StopServer both
        ' write it back, so the link and menu texts stay in step with it.
        If (m_Mgr.Settings.UpdateEnabled) Then
            StartServer()
        Else
            StopServer()
        End If

        LoadCtl(m_HomeCtl)

    End Sub

    Private Sub StartServer()
        m_Mgr.Settings.UpdateEnabled = True
        m_Mgr.StartServer()
        ' tmrUI polls only while the updater runs, so a stopped updater neither reloads the file
        ' nor checks for new versions.
        tmrUI.Enabled = True
        lnkStartStop.Text = "Running (click to stop)"
        miStartStop.Text = "Stop Updater"
    End Sub

    Private Sub StopServer()
        m_Mgr.Settings.UpdateEnabled = False
        m_Mgr.StopServer()
        tmrUI.Enabled = False
        lnkStartStop.Text = "Stopped (click to start)"
        miStartStop.Text = "Start Updater"

    End Sub

    Private Sub MainFrame_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A user close only hides and minimizes to the tray. Any other reason, such as
        ' Application.Exit, stops the manager and removes the tray icon so it does not stay
        ' behind.
        If (e.CloseReason = CloseReason.UserClosing) Then
            e.Cancel = True
            Me.Visible = False
            WindowState = FormWindowState.Minimized
        Else
            m_Mgr.StopServer()
            niMain.Visible = False
        End If

    End Sub

    Private Sub LoadCtl(ByVal ctl As Control)
        ' Leaving the options page is refused while its data fails validation, and the current
        ' page stays in front.
        If (m_ActiveCtl Is m_OptionsCtl) Then
            If (Not m_OptionsCtl.ValidateData()) Then
                Return
            End If
        End If
        m_ActiveCtl = ctl
        ctl.BringToFront()
    End Sub

    Private Sub lnkHome_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHome.LinkClicked
        LoadCtl(m_HomeCtl)
        m_HomeCtl.RefreshData()

    End Sub

    Private Sub lnkSettings_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSettings.LinkClicked

        LoadCtl(m_SettingsCtl)

    End Sub

    Private Sub lnkLog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLog.LinkClicked
        LoadCtl(m_LogCtl)

        ' The log view mode follows whether the manager reports the service running: False when
        ' running, True otherwise.
        If (m_Mgr.IsServiceRunning) Then
            m_LogCtl.SetMode(False)
        Else
            m_LogCtl.SetMode(True)
        End If
    End Sub

    Public Sub LoadLog()
        LoadCtl(m_LogCtl)
    End Sub

    Public Sub LoadOptions()
        LoadCtl(m_OptionsCtl)
        m_OptionsCtl.LoadSettings()
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Process.Start(m_Mgr.AppSettings.HelpFileAddress)
    End Sub

    Private Sub lnkStartStop_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStartStop.LinkClicked
        If (m_Mgr.Settings.UpdateEnabled) Then
            StopServer()
        Else
            StartServer()
        End If
    End Sub

    Private Sub niMain_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles niMain.BalloonTipClicked
        ' Any value other than 0 or 1 makes the click do nothing.
        If (m_BalloonMode = 0) Then
            Me.WindowState = FormWindowState.Normal
            Me.Visible = True
        ElseIf (m_BalloonMode = 1) Then
            Process.Start(m_NewVerURL)
        End If

    End Sub

    Private Sub picMainFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMainFrame.Click
        niMain.ShowBalloonTip(1500, m_Mgr.AppSettings.SvcNameShort & " Updater", "Update Failed.  Unable to connect to server.  Click for more info.", ToolTipIcon.Error)
    End Sub

    Public ReadOnly Property Manager() As SyreRioManager
        Get
            Return m_Mgr
        End Get
    End Property

    Private Sub miStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miStartStop.Click
        If (m_Mgr.Settings.UpdateEnabled) Then
            StopServer()
        Else
            StartServer()
        End If
    End Sub

    Private Sub miExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExit.Click
        Application.Exit()
    End Sub

    Private Sub miRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRestore.Click
        Me.WindowState = FormWindowState.Normal
        Me.Visible = True
    End Sub

    Private Sub niMain_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niMain.MouseDoubleClick
        Me.WindowState = FormWindowState.Normal
        Me.Visible = True

    End Sub

    Public Sub NotifyHideForm()
        Me.ShowInTaskbar = False
        Application.DoEvents()
        Me.Hide()
        Utility.SetWorkingSet(2000000, 500000)
    End Sub

    Public Sub NotifyShowForm()
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Normal
        Me.Show()
        Me.Activate()
    End Sub

    Private Sub tmrUI_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUI.Tick
        Dim bChanged As Boolean
        Dim status As HostStatusEnum
        Dim sLines() As String
        Dim sNewVerUrl As String

        ' The timer stays off while this handler runs, so the modal dialog or a download cannot
        ' let another tick start. It is re-enabled at the end.
        tmrUI.Enabled = False

        bChanged = HasFileChanged()
        ' When the file has changed, the manager rereads it and the home page and schedule marker
        ' are refreshed before the status is compared.
        If (bChanged) Then
            m_Mgr.LoadSettings()
            m_LastCheckTime = m_Mgr.Settings.LastIPCheckDT
            m_HomeCtl.lblIP.ForeColor = Drawing.Color.Black
            m_HomeCtl.RefreshData()

            m_Mgr.GetState(status, sLines)
            ' Icons and balloons change only on a status transition, so a status that stays
            ' Warning does not repeat its balloon on each reload.
            If (status <> m_Status) Then
                m_Status = status

                Select Case status
                    Case HostStatusEnum.OK
                        m_HomeCtl.TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Absolute
                        m_HomeCtl.TableLayoutPanel1.RowStyles(1).Height = 0
                        m_HomeCtl.picStatus.Image = My.Resources.check32
                        m_HomeCtl.txtStatus.Text = ""
                        Me.niMain.Icon = My.Resources.check
                        niMain.ShowBalloonTip(5000, m_Mgr.AppSettings.SvcNameShort & " Updater Notification", "One or more of your " & m_Mgr.AppSettings.SvcNameShort & " Hostnames was updated successfully.", ToolTipIcon.Info)
                        m_BalloonMode = 0
                    Case HostStatusEnum.Warning
                        ' Percent sizing at 50 reveals the detail row, which shows the manager's
                        ' lines one per line.
                        m_HomeCtl.TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Percent
                        m_HomeCtl.TableLayoutPanel1.RowStyles(1).Height = 50
                        m_HomeCtl.picStatus.Image = My.Resources.warning32
                        m_HomeCtl.txtStatus.Text = Join(sLines, vbNewLine)
                        Me.niMain.Icon = My.Resources.warning
                        niMain.ShowBalloonTip(5000, m_Mgr.AppSettings.SvcNameShort & " Updater Warning", "One or more warnings were issued while updating." & vbNewLine & "Click here for more information...", ToolTipIcon.Warning)
                        m_BalloonMode = 0
                    Case HostStatusEnum.Error
                        m_HomeCtl.TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Percent
                        m_HomeCtl.TableLayoutPanel1.RowStyles(1).Height = 50
                        m_HomeCtl.picStatus.Image = My.Resources.error32
                        m_HomeCtl.txtStatus.Text = Join(sLines, vbNewLine)
                        Me.niMain.Icon = My.Resources._error
                        niMain.ShowBalloonTip(5000, m_Mgr.AppSettings.SvcNameShort & " Updater Failure", "One or more problems occured while updating." & vbNewLine & "Click here for more information...", ToolTipIcon.Error)
                        m_BalloonMode = 0
                End Select
            End If
        End If

        ' need to check manually to see if update is due.
        If (m_LastCheckTime.AddMinutes(Settings.UpdateInterval) < DateTime.Now) Then
            ' Worked example: interval 30, marker 10:00, now 11:05. Because 10:30 is before 11:05,
            ' the loop runs and gives 10:30, then 11:00. It stops because 11:20 is after 11:05.
            ' Steps are one interval each, but the loop ends once the marker is within 20 minutes
            ' of now.
            Do
                ' A 1/1/1900 marker is treated as never checked. It is set one interval back, so
                ' the first step lands on the current time.
                If (m_LastCheckTime = CDate("1/1/1900")) Then
                    m_LastCheckTime = DateTime.Now.AddMinutes(-Settings.UpdateInterval)
                End If
                m_LastCheckTime = m_LastCheckTime.AddMinutes(Settings.UpdateInterval)
            Loop While (m_LastCheckTime.AddMinutes(20) <= DateTime.Now)
        End If
        If (m_Mgr.Settings.AutoVerCheck AndAlso m_Mgr.Settings.LastVerCheckDT.AddDays(m_Mgr.Settings.VerCheckInterval) <= DateTime.Now) Then
            sNewVerUrl = ""
            ' CheckForNewVersion fills sNewVerUrl when it returns True. Here bChanged is reused to
            ' hold the user's Yes answer.
            If (m_Mgr.CheckForNewVersion(sNewVerUrl)) Then
                bChanged = (MsgBox("A newer version of this application is available.  Would you like to download and install this new version now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "SyreRio Updater") = MsgBoxResult.Yes)
                If (bChanged) Then
                    DoUpdate(sNewVerUrl)
                End If
            End If
            ' The check time is saved whether a version was found, declined or absent, so the next
            ' check waits another VerCheckInterval days. SaveSettings(True) keeps this save from
            ' causing a reload.
            m_Mgr.Settings.LastVerCheckDT = DateTime.Now
            SaveSettings(True)
        End If


        tmrUI.Enabled = True

    End Sub

    Private Function HasFileChanged() As Boolean
        Dim sPath As String
        Dim dt As Date

        sPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        sPath = Path.Combine(sPath, "SyreRioUpdater\SyreRioConfig.xml")

        dt = File.GetLastWriteTime(sPath)
        ' Returns True only when the write time differs from the last one seen, and stores the new
        ' time so each change is reported once. Otherwise the function falls through and returns
        ' False.
        If (dt <> m_FileTime) Then
            m_FileTime = dt
            Return True
        End If

    End Function
    Public Sub SaveSettings(ByVal bIgnore As Boolean)
        Dim sPath As String

        sPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        sPath = Path.Combine(sPath, "SyreRioUpdater\SyreRioConfig.xml")

        ' fix the next update time
        m_Mgr.Settings.LastIPCheckDT = m_Mgr.Settings.LastIPCheckDT.AddMinutes(-Settings.UpdateInterval)
        m_Mgr.SaveSettings()
        ' With bIgnore True, the write time just produced is recorded, so the next HasFileChanged
        ' call reports no change for this save.
        If (bIgnore) Then
            m_FileTime = File.GetLastWriteTime(sPath)
        End If
    End Sub

    Private Sub m_Mgr_IPChangeDetected(ByVal sOldIP As String, ByVal sNewIP As String) Handles m_Mgr.IPChangeDetected
        IPChanged(sOldIP, sNewIP)
    End Sub

    Private Sub IPChanged(ByVal sOldIP As String, ByVal sNewIP As String)
        ' When called from a thread other than the form's, the call is re-sent to the form's
        ' thread with the same two addresses before the home page is touched.
        If (Me.InvokeRequired) Then
            Me.Invoke(New IPChangedCallback(AddressOf IPChanged), _
            New Object() {sOldIP, sNewIP})
            Return
        End If

        m_HomeCtl.IPChanged(sOldIP, sNewIP)
    End Sub

    Private Sub m_Mgr_LogEvent(ByVal eType As SeldeTia.LogEntryType, ByVal sMsg As String) Handles m_Mgr.LogEvent
        ' Any exception from the log page is caught here, so it does not propagate back into the
        ' manager's event raise.
        Try
            m_LogCtl.AppendToLog(eType, sMsg)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub m_Mgr_UpdateFailed(ByVal sErr As String) Handles m_Mgr.UpdateFailed
        ' Shows the failure text directly. Mode 0 makes a click on the balloon restore the window.
        niMain.Icon = My.Resources._error
        niMain.ShowBalloonTip(5000, m_Mgr.AppSettings.SvcNameShort & " Updater Failure", "The following problem occured while updating:" & vbNewLine & sErr, ToolTipIcon.Error)
        m_BalloonMode = 0

    End Sub

    Public Sub DoUpdate(ByVal sURL As String)
        Dim http As HttpHelper
        Dim wc As WebClient
        Dim proxy As WebProxy

        ' The form is hidden before the download and stays hidden if the download fails.
        Me.Visible = False

        http = New HttpHelper
        wc = New WebClient()
        wc.Headers.Add(HttpRequestHeader.UserAgent, http.UserAgent)

        If (m_Mgr.Settings.UseProxy) Then
            ' DEFAULTPROXY leaves the WebClient's default proxy in place. Any other host is joined
            ' with the port into an address, and local addresses bypass that proxy.
            If (m_Mgr.Settings.ProxyHost <> "DEFAULTPROXY") Then
                proxy = New WebProxy(m_Mgr.Settings.ProxyHost & ":" & m_Mgr.Settings.ProxyPort, True)

                ' Set credentials if required.
                If (m_Mgr.Settings.ProxyUsername.Length > 0) Then
                    proxy.Credentials = New NetworkCredential(m_Mgr.Settings.ProxyUsername, m_Mgr.Settings.ProxyPassword)
                End If
                wc.Proxy = proxy

            End If
        End If

        Try
            ' The check time is recorded before downloading, so a failed download still delays the
            ' next automatic version check.
            m_Mgr.Settings.LastVerCheckDT = DateTime.Now
            SaveSettings(True)
            ' On success the installer in the startup folder is handed to msiexec, and the
            ' application then exits, leaving msiexec running.
            wc.DownloadFile(sURL, Application.StartupPath & "\temp.msi")
            Process.Start("msiexec.exe", "/i """ & Application.StartupPath & "\temp.msi""")
            System.Windows.Forms.Application.Exit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
