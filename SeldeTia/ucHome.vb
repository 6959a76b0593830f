''' <summary>
''' Home panel that shows the account name, a list of hosts grouped by system type with status icons
''' and update flags, the last update time, the current IP, the startup mode and the IP detection
''' method, all read from the settings reached through the MainFrame passed in. Load calls LoadData,
''' which asks for a login when no username is stored and then calls RefreshData. RefreshData also
''' reruns after host names are fetched, after a host edit is saved and after a login. List rows are
''' keyed by hostname, so each refresh updates existing rows in place, adds new hosts and drops rows
''' whose hostname is gone from Settings.Hosts.
''' </summary>
Public Class ucHome

    ''' <summary>
    ''' Owning main window, set in the constructor; every settings read, manager call and tray icon
    ''' change goes through it.
    ''' </summary>
    Private m_MF As MainFrame


    Public Sub New(ByVal mf As MainFrame)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_MF = mf

    End Sub

    Private Sub ucHome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        BackColor = Color.White

        LoadData()

    End Sub

    ''' <summary>
    ''' The login prompt appears only when the stored username is empty or whitespace. RefreshData
    ''' runs afterwards in either case, so a cancelled login still shows the current settings.
    ''' </summary>
    Public Sub LoadData()

        With m_MF.Manager.Settings
            lblUsername.Text = .Username
            If .Username.Trim.Length = 0 Then GetAccountDetails()
        End With

        RefreshData()

    End Sub

    ''' <summary>
    ''' Compares column 0's text with the enum names to pick an icon, so any text other than OK or
    ''' Warning gets the error icon. Column 3 shows Yes only for the exact text "True" and No
    ''' otherwise.
    ''' </summary>
    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs)

        If e.Row.Cells(0).Text = HostStatusEnum.OK.ToString Then
            e.Row.Cells(0).Image = My.Resources.check16
        ElseIf e.Row.Cells(0).Text = HostStatusEnum.Warning.ToString Then
            e.Row.Cells(0).Image = My.Resources.warning16
        Else
            e.Row.Cells(0).Image = My.Resources.error16
        End If

        If e.Row.Cells(3).Text = "True" Then
            e.Row.Cells(3).Text = "Yes"
        Else
            e.Row.Cells(3).Text = "No"
        End If

    End Sub

    ''' <summary>
    ''' Syncs the host list first, then fills the status labels and the tray tooltip. Any exception
    ''' in the body is caught, so labels already set keep their values.
    ''' </summary>
    Public Sub RefreshData()

        Try

            lblUsername.Text = m_MF.Manager.Settings.Username

            'Start checking if the list has removed any hosts and added any hosts
            'Remove items first

            Dim hi As HostInfo
            Dim hia() As HostInfo = m_MF.Manager.Settings.Hosts
            Dim lvi As ListViewItem

            For I As Integer = 0 To hia.Length - 1

                hi = hia(I)

                ' Items(key) returns Nothing when no item has that Name, which triggers adding a
                ' row. Name is set to the hostname so that later lookups and RemoveByKey find it.
                lvi = lvwMain.Items(hi.Hostname)

                If lvi Is Nothing Then
                    lvi = lvwMain.Items.Add(hi.Hostname)
                    lvi.Name = hi.Hostname
                    ' The placeholder creates SubItems(1), which the Yes/No text below writes to.
                    lvi.SubItems.Add("")
                End If

                ' Groups are chosen by position, so groups 0, 1 and 2 must exist for Syrerio,
                ' Static and Custom. Any other value leaves the row's group unchanged.
                Select Case hi.System
                    Case SyreRioServiceEnum.Syrerio
                        lvi.Group = lvwMain.Groups(0)
                    Case SyreRioServiceEnum.Static
                        lvi.Group = lvwMain.Groups(1)
                    Case SyreRioServiceEnum.Custom
                        lvi.Group = lvwMain.Groups(2)
                End Select

                ' An OK host shows icon 0 only when updating is enabled, and -1 clears the icon
                ' otherwise. Any other status keeps the previous image.
                Select Case hi.Status
                    Case HostStatusEnum.OK
                        If hi.UpdateEnabled Then
                            lvi.ImageIndex = 0
                        Else
                            lvi.ImageIndex = -1
                        End If
                    Case HostStatusEnum.Warning
                        lvi.ImageIndex = 1
                    Case HostStatusEnum.Error
                        lvi.ImageIndex = 2
                End Select

                lvi.SubItems(1).Text = IIf(hi.UpdateEnabled, "Yes", "No")

            Next

            'At this point, the only items we need to remove must no longer exist in the list of hosts coming back from SyreRio.org
            Dim hl As New ArrayList

            ' Stale hostnames are collected first and removed after the loop, since removing items
            ' while enumerating the collection breaks the enumeration. For example, rows a and b
            ' with hosts [b] give the removal list [a].
            For Each lvii As ListViewItem In lvwMain.Items

                Dim bFound As Boolean = False

                For Each hii As HostInfo In m_MF.Manager.Settings.Hosts
                    If hii.Hostname = lvii.Text Then
                        bFound = True
                    End If
                Next

                If Not bFound Then
                    hl.Add(lvii.Text)
                End If

            Next

            For Each s As String In hl
                lvwMain.Items.RemoveByKey(s)
            Next
            'End comparisons / removal of missing hosts.

            If m_MF.Manager.Settings.LastUpdatedDT = CDate("1/1/1900") Then
                lblLastUpdate.Text = "N/A"
            Else
                lblLastUpdate.Text = m_MF.Manager.Settings.LastUpdatedDT.ToShortDateString & " at " & m_MF.Manager.Settings.LastUpdatedDT.ToLongTimeString
            End If

            lblIP.Text = m_MF.Manager.CurrentIP

            ' Falls back to the last updated IP when the manager's current IP is empty or
            ' whitespace.
            If lblIP.Text.Trim = "" Then
                lblIP.Text = m_MF.Manager.Settings.LastUpdatedIP
            End If

            'Determine start settings
            Select Case m_MF.Manager.Settings.AutoStartMode

                Case StartupModeEnum.Manual
                    lblStartup.Text = "Manual"

                Case StartupModeEnum.WithWindows
                    lblStartup.Text = "Start with Windows"

                Case StartupModeEnum.AsService
                    lblStartup.Text = "Run as Service"

            End Select

            Dim sb As New System.Text.StringBuilder

            'Determine IP Address detection settings
            Select Case m_MF.Manager.Settings.IPDetectMethod
                Case IPDetectionMethodEnum.WebDetect
                    sb.Append("Web-based Detection (behind NAT)")
                Case IPDetectionMethodEnum.Direct
                    sb.Append("Direct Interface (No NAT)")
                Case IPDetectionMethodEnum.Custom
                    sb.Append("Custom Web-based Detection (behind NAT)")

            End Select

            lblStrategy.Text = sb.ToString

            ' The tooltip uses the short time format, while the label above uses the long one.
            m_MF.niMain.Text = _
                m_MF.Manager.AppSettings.SvcNameShort & " Updater" & vbNewLine & _
                "Last Update:" & m_MF.Manager.Settings.LastUpdatedDT.ToShortDateString & " at " & m_MF.Manager.Settings.LastUpdatedDT.ToShortTimeString

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lnkAddNew_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddNew.LinkClicked

        Process.Start(m_MF.Manager.AppSettings.AddNewHostURL)

    End Sub

    Private Sub lnkRefresh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefresh.LinkClicked

        ' FetchHostNames returns a success flag. On failure the manager's LastError is shown and
        ' the list is left as it was.
        If m_MF.Manager.FetchHostNames Then
            RefreshData()
        Else
            MsgBox(m_MF.Manager.LastError)
        End If

    End Sub

    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked

        ' Resets the tray icon to the check icon and collapses layout row 1 to zero height.
        m_MF.niMain.Icon = My.Resources.check

        TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(1).Height = 0

    End Sub

    Private Sub lvwMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMain.DoubleClick

        ' The selected row's text is matched against hostnames, and only the first match is
        ' edited. Settings are saved and the view refreshed only when the dialog returns OK and
        ' the host reports IsDirty.
        Dim sHost As String = lvwMain.SelectedItems(0).Text

        'Now that we have the host name, show it in the host wizard.
        Dim hia() As HostInfo = m_MF.Manager.Settings.Hosts

        For Each hi As HostInfo In hia

            If hi.Hostname = sHost Then

                Dim fh As New frmHost(hi)
                If fh.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If hi.IsDirty Then
                        m_MF.SaveSettings(True)
                        RefreshData()
                    End If
                End If
                fh.Dispose()

                Exit For

            End If

        Next

    End Sub

    Private Sub lvwMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwMain.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Only the label changes; the old IP is not used here.
    ''' </summary>
    Public Sub IPChanged(ByVal sOldIP As String, ByVal sNewIP As String)

        lblIP.Text = sNewIP

    End Sub

    Private Sub GetAccountDetails()

        ' Lets pending window messages be processed before the modal login dialog opens.
        Application.DoEvents()

        Dim fl As New frmLogin(m_MF.Manager.Settings.Username, m_MF.Manager.Settings.Password)

        ' The dialog starts with the stored credentials. On OK they replace the stored ones, but
        ' settings are saved only if the host name fetch succeeds. On cancel nothing is changed.
        If fl.ShowDialog(m_MF) = Windows.Forms.DialogResult.OK Then

            m_MF.Manager.Settings.Username = fl.Username
            m_MF.Manager.Settings.Password = fl.Password

            If m_MF.Manager.FetchHostNames Then
                m_MF.SaveSettings(True)
                RefreshData()
            Else
                MsgBox(m_MF.Manager.LastError)
            End If

            RefreshData()

        End If
        fl.Dispose()

    End Sub

    Private Sub lnkAccount_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAccount.LinkClicked
        GetAccountDetails()
    End Sub

    Private Sub lnkStartupMode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStartupMode.LinkClicked
        m_MF.LoadOptions()
    End Sub
End Class
