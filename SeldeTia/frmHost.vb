''' <summary>
''' Edits a HostInfo in a dialog: Load copies its fields into the controls and picks a status icon,
''' OK writes the editable fields back and closes with DialogResult OK, and Cancel closes without
''' writing anything. Hostname and status message are shown but never written back. The backup
''' checkbox stays enabled only while the MX text is non-blank.
''' </summary>
Public Class frmHost

    Private m_Host As HostInfo

    Public Sub New(ByVal h As HostInfo)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Host = h

    End Sub

    Private Sub frmHost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkUpdate.Checked = m_Host.UpdateEnabled
        txtHost.Text = m_Host.Hostname
        chkWildcard.Checked = m_Host.Wildcard
        txtMX.Text = m_Host.MxRecord
        chkBackup.Checked = m_Host.MxIsBackup
        chkOffline.Checked = m_Host.IsOffline
        txtStatus.Text = m_Host.StatusMsg
        ' Any other status value leaves the picture box image as it was.
        Select Case m_Host.Status
            Case HostStatusEnum.OK
                Me.PictureBox1.Image = My.Resources.check32
            Case HostStatusEnum.Warning
                PictureBox1.Image = My.Resources.warning32
            Case HostStatusEnum.Error
                PictureBox1.Image = My.Resources.error32
        End Select

        ' Checked here as well, because assigning an empty MX text raises no TextChanged, so the
        ' handler alone would not run.
        chkBackup.Enabled = txtMX.Text.Trim.Length > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        m_Host.UpdateEnabled = chkUpdate.Checked
        m_Host.Wildcard = chkWildcard.Checked
        ' Stored untrimmed, so whitespace-only text is saved as is.
        m_Host.MxRecord = txtMX.Text
        ' Saved even while the checkbox is disabled, keeping whatever state it held.
        m_Host.MxIsBackup = chkBackup.Checked
        m_Host.IsOffline = chkOffline.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtMX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMX.TextChanged
        Me.chkBackup.Enabled = Me.txtMX.Text.Trim.Length > 0
    End Sub
End Class
