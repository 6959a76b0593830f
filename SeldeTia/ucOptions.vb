' Provides an options panel that copies the main frame's Manager.Settings into combo boxes, check
' boxes and text boxes, and writes them back. LoadSettings fills the lists and the controls;
' SaveSettings copies the controls back, then syncs the machine-wide Run registry entry and the
' Windows service with the chosen start mode, and hands off to the main frame to persist.
' ValidateData checks the proxy fields before saving. Changing the start mode saves at once. A
' loading flag keeps that save from firing while LoadSettings sets the combo.
Imports System.Windows.Forms
Imports Microsoft
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Threading
Imports System.Security.Principal
Imports System.Security.Permissions
Imports System.IO

Public Class ucOptions

    ''' <summary>
    ''' Owner whose Manager.Settings is read and written; LoadSettings and SaveSettings both
    ''' dereference it.
    ''' </summary>
    Private m_MF As MainFrame
    Private WithEvents m_Util As New Utility
    ''' <summary>
    ''' True only while LoadSettings assigns cboAutoStartMode, so its change handler returns without
    ''' saving.
    ''' </summary>
    Private m_Loading As Boolean = False


    ''' <summary>
    ''' Stores the main frame before Load or GotFocus can call LoadSettings, which needs it.
    ''' </summary>
    Public Sub New(ByVal mf As MainFrame)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_MF = mf
    End Sub


    ''' <summary>
    ''' Reloading on every focus overwrites any unsaved edits in the controls with the stored
    ''' settings.
    ''' </summary>
    Private Sub ucOptions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        LoadSettings()
    End Sub

    Private Sub ucOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings()
    End Sub


    Friend Sub LoadSettings()

        ' Item order is significant: the selected index is stored as AutoStartMode and compared
        ' with StartupModeEnum values.
        With cboAutoStartMode.Items
            .Clear()
            .Add("None")
            .Add("Start with Windows")
            .Add("Run as Service")
        End With

        With cboVerCheckDays.Items
            .Clear()
            .Add("1")
            .Add("3")
            .Add("5")
            .Add("7")
            .Add("14")
            .Add("30")
            .Add("60")
            .Add("90")
        End With

        ' Positions here are compared with IPDetectionMethodEnum in cmdOptions_Click, so
        ' reordering changes which dialog opens.
        With cboMethod.Items
            .Clear()
            .Add("checkip.syrerio.com")
            .Add("Network Interface")
            .Add("Extract from Web Page")
        End With

        With cboLogLevel.Items
            .Clear()
            .Add("None")
            .Add("Medium (Signifigant Events Only)")
            .Add("Verbose (All Events and Trace Info)")
        End With

        With cboPurgeSize.Items
            .Clear()
            .Add("100")
            .Add("200")
            .Add("300")
            .Add("400")
            .Add("500")
            .Add("600")
            .Add("700")
            .Add("800")
            .Add("900")
            .Add("1000")
        End With
        ' Lists are cleared and refilled first so that the index and string lookups below find the
        ' items.
        With m_MF.Manager.Settings

            chkSSL.Checked = .UseSSL
            chkUseProxy.Checked = .UseProxy

            txtProxyHost.Text = .ProxyHost
            txtProxyPort.Text = .ProxyPort
            txtProxyUsername.Text = .ProxyUsername
            txtProxyPassword.Text = .ProxyPassword

            cboLogLevel.SelectedIndex = .LogLevel
            ' If the stored size is not one of the listed strings, FindStringExact returns -1 and
            ' the box shows no selection.
            cboPurgeSize.SelectedIndex = cboPurgeSize.FindStringExact(.LogPurgeSize)
            cboMethod.SelectedIndex = .IPDetectMethod
            chkVerCheck.Checked = .AutoVerCheck
            cboVerCheckDays.SelectedIndex = cboVerCheckDays.FindStringExact(.VerCheckInterval)
            cboVerCheckDays.Enabled = .AutoVerCheck
            ' Without the flag, this assignment would raise SelectedIndexChanged and run
            ' SaveSettings, rewriting the registry and service during a load.
            m_Loading = True
            cboAutoStartMode.SelectedIndex = .AutoStartMode
            m_Loading = False
            ' Called directly because CheckedChanged does not fire when Checked keeps its value,
            ' which would leave the proxy boxes out of step.
            chkUseProxy_CheckedChanged(chkUseProxy, New System.EventArgs)

            Dim bAdministrator As Boolean
            Try

                ' Determine if the user has administrative privileges.
                AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)

                bAdministrator = Thread.CurrentPrincipal.IsInRole("BUILTIN\Administrators")

            Catch ex As Exception
                bAdministrator = False
            End Try

            ' Buttons are only disabled here; for administrators their state is left as it was.
            If Not bAdministrator Then
                cmdSvcStart.Enabled = False
                cmdSvcStop.Enabled = False
            End If

            ' Opened read-only; SaveSettings reopens the same key writable.
            Dim regkey As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            If regkey.GetValue("SyreRio Updater", "") <> "" Then
            Else

            End If
            regkey.Close()
        End With

    End Sub

    ''' <summary>
    ''' Copies controls into Settings first, then applies the start mode to the registry and the
    ''' service, and persists last.
    ''' </summary>
    Private Sub SaveSettings()

        With m_MF.Manager.Settings

            .AutoStartMode = cboAutoStartMode.SelectedIndex
            .UseSSL = chkSSL.Checked
            .UseProxy = chkUseProxy.Checked

            .ProxyHost = txtProxyHost.Text
            .ProxyPort = txtProxyPort.Text
            .ProxyUsername = txtProxyUsername.Text
            .ProxyPassword = txtProxyPassword.Text

            .LogLevel = cboLogLevel.SelectedIndex
            ' Stores the selected string itself, for example "500", matching the FindStringExact
            ' lookup in LoadSettings.
            .LogPurgeSize = cboPurgeSize.SelectedItem
            .IPDetectMethod = cboMethod.SelectedIndex
            .AutoVerCheck = chkVerCheck.Checked
            .VerCheckInterval = cboVerCheckDays.SelectedItem

            ' The same executable path serves as the Run entry command and as the service binary.
            Dim Path As String = Utility.GetAppStartPath(Nothing)
            Path = IO.Path.Combine(Path, "SyreRioUpdaterSvc.exe")

            ' Opened writable under LocalMachine, which needs rights to change machine-wide
            ' settings.
            Dim regkey As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            If cboAutoStartMode.SelectedIndex = StartupModeEnum.WithWindows Then
                ' The path is quoted so spaces survive, e.g. "C:\Program
                ' Files\App\SyreRioUpdaterSvc.exe" -trayicon.
                regkey.SetValue("SyreRio Updater", """" & Path & """ -trayicon")
            Else
                ' DeleteValue throws when the value is absent; that is swallowed so modes other
                ' than WithWindows succeed when no entry exists.
                Try
                    regkey.DeleteValue("SyreRio Updater")
                Catch ex As Exception
                End Try
            End If
            regkey.Close()

            ' A False result from install or uninstall and an exception from any service step are
            ' reported.
            Try
                Dim sMgr As New ServiceManager
                ' AsService installs the service if it is missing. Any other mode stops a running
                ' service and then uninstalls it, so Start with Windows and the service are not
                ' left active together.
                If cboAutoStartMode.SelectedIndex = StartupModeEnum.AsService Then
                    If Not sMgr.IsServiceInstalled("SyreRioUpdaterSvc") Then
                        If Not sMgr.InstallService(Path, "SyreRioUpdaterSvc", "Dynamic DNS Updater Service") Then
                            MsgBox("Installation of Dynamic DNS Updater Service failed due to an invalid service state. Please restart this application.", MsgBoxStyle.Exclamation)
                        End If
                    End If
                Else
                    If sMgr.IsServiceInstalled("SyreRioUpdaterSvc") Then
                        If sMgr.IsServiceRunning("SyreRioUpdaterSvc") Then
                            sMgr.StopService("SyreRioUpdaterSvc")
                        End If
                        If Not sMgr.UnInstallService("SyreRioUpdaterSvc") Then
                            MsgBox("Removal of SyreRio Updater Service failed due to an invalid service state. Please restart this application.", MsgBoxStyle.Exclamation)
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

        End With

        ' Runs after both the registry and service steps, whether or not the service step reported
        ' a failure.
        m_MF.SaveSettings(True)
    End Sub

    Private Sub cboMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMethod.SelectedIndexChanged
        ' Index 0 (checkip.syrerio.com) has no options; 1 edits the MAC address, 2 the web page
        ' extraction.
        If cboMethod.SelectedIndex > 0 Then
            cmdOptions.Enabled = True
        Else
            cmdOptions.Enabled = False
        End If
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        ' WebDetect opens nothing. The dialogs write straight into Settings only on OK, and
        ' nothing here persists them.
        Select Case cboMethod.SelectedIndex
            Case IPDetectionMethodEnum.WebDetect
            Case IPDetectionMethodEnum.Direct
                Dim f As New frmInterface
                f.MACAddress = m_MF.Manager.Settings.CustomMACAddress
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    m_MF.Manager.Settings.CustomMACAddress = f.MACAddress
                End If
            Case IPDetectionMethodEnum.Custom
                Dim f As New frmIPCheck
                f.URL = m_MF.Manager.Settings.CustomDetectURL
                f.Pos = m_MF.Manager.Settings.CustomDetectPos
                f.Username = m_MF.Manager.Settings.CustomDetectUsername
                f.Password = m_MF.Manager.Settings.CustomDetectPassword
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    m_MF.Manager.Settings.CustomDetectURL = f.URL
                    m_MF.Manager.Settings.CustomDetectPos = f.Pos
                    m_MF.Manager.Settings.CustomDetectUsername = f.Username
                    m_MF.Manager.Settings.CustomDetectPassword = f.Password
                End If
        End Select
    End Sub

    Private Sub chkUseProxy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseProxy.CheckedChanged
        If chkUseProxy.Checked Then
            txtProxyHost.Enabled = True
            txtProxyPort.Enabled = True
            txtProxyUsername.Enabled = True
            txtProxyPassword.Enabled = True

        Else
            txtProxyHost.Enabled = False
            txtProxyPort.Enabled = False
            txtProxyUsername.Enabled = False
            txtProxyPassword.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' On failure the buttons revert to stopped-state enabling, so Start can be retried.
    ''' </summary>
    Private Sub cmdSvcStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSvcStart.Click
        Try
            scMain.Start()
            cmdSvcStart.Enabled = False
            cmdSvcStop.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
            cmdSvcStart.Enabled = True
            cmdSvcStop.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' On failure Stop stays enabled and Start disabled, treating the service as still running.
    ''' </summary>
    Private Sub cmdSvcStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSvcStop.Click
        Try
            scMain.Stop()
            cmdSvcStart.Enabled = True
            cmdSvcStop.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message)
            cmdSvcStart.Enabled = False
            cmdSvcStop.Enabled = True
        End Try
    End Sub

    Private Sub chkVerCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVerCheck.CheckedChanged
        cboVerCheckDays.Enabled = chkVerCheck.Checked
    End Sub

    ''' <summary>
    ''' Returns False and marks each bad field when the proxy is on. For example, port "80a" fails
    ''' IsNumeric. Settings are saved only when all checks pass.
    ''' </summary>
    Public Function ValidateData() As Boolean
        Dim bResult As Boolean = True

        If chkUseProxy.Checked Then
            If txtProxyHost.Text.Length = 0 Then
                errMain.SetError(txtProxyHost, "Must have a value")
                bResult = False
            Else
                ' An empty message clears the error icon left by an earlier failed check.
                errMain.SetError(txtProxyHost, "")
            End If
            If Not IsNumeric(txtProxyPort.Text) Then
                errMain.SetError(txtProxyPort, "Must have a numeric value")
                bResult = False
            Else
                errMain.SetError(txtProxyPort, "")
            End If

        Else
            ' With the proxy off its fields are not checked, so any old indicators are cleared.
            errMain.SetError(txtProxyHost, "")
            errMain.SetError(txtProxyPort, "")
        End If

        If bResult Then SaveSettings()

        Return bResult

    End Function

    Private Sub cboAutoStartMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAutoStartMode.SelectedIndexChanged
        ' Skips while LoadSettings sets the value; a user change saves immediately, so install or
        ' removal happens on selection.
        If m_Loading Then Exit Sub
        SaveSettings()
        ' Service buttons reflect the live running state only in service mode; otherwise both are
        ' disabled.
        If cboAutoStartMode.SelectedIndex = StartupModeEnum.AsService Then
            Dim sMgr As New ServiceManager
            Dim bRunning As Boolean = sMgr.IsServiceRunning("SyreRioUpdaterSvc")
            cmdSvcStart.Enabled = Not bRunning
            cmdSvcStop.Enabled = bRunning
        Else
            cmdSvcStart.Enabled = False
            cmdSvcStop.Enabled = False
        End If
    End Sub
End Class
