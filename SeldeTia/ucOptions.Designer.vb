<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtProxyHost = New System.Windows.Forms.TextBox
        Me.chkUseProxy = New System.Windows.Forms.CheckBox
        Me.txtProxyPort = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtProxyUsername = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtProxyPassword = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboLogLevel = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.errMain = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox
        Me.cboMethod = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.cmdSvcStart = New System.Windows.Forms.Button
        Me.cmdSvcStop = New System.Windows.Forms.Button
        Me.scMain = New System.ServiceProcess.ServiceController
        Me.chkSSL = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkVerCheck = New System.Windows.Forms.CheckBox
        Me.cboVerCheckDays = New System.Windows.Forms.ComboBox
        Me.cboPurgeSize = New System.Windows.Forms.ComboBox
        Me.cboAutoStartMode = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiGroupBox1.ForeColor = System.Drawing.Color.DimGray
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.UiGroupBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(676, 21)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.Text = "Update Settings"
        Me.UiGroupBox1.UseThemes = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Settings && Options"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiGroupBox2.ForeColor = System.Drawing.Color.DimGray
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox2.Location = New System.Drawing.Point(8, 190)
        Me.UiGroupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(676, 21)
        Me.UiGroupBox2.TabIndex = 16
        Me.UiGroupBox2.Text = "Logging"
        Me.UiGroupBox2.UseThemes = False
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiGroupBox3.ForeColor = System.Drawing.Color.DimGray
        Me.UiGroupBox3.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox3.Location = New System.Drawing.Point(8, 262)
        Me.UiGroupBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(676, 21)
        Me.UiGroupBox3.TabIndex = 24
        Me.UiGroupBox3.Text = "Connection"
        Me.UiGroupBox3.UseThemes = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Proxy Server:"
        '
        'txtProxyHost
        '
        Me.txtProxyHost.Location = New System.Drawing.Point(127, 307)
        Me.txtProxyHost.Name = "txtProxyHost"
        Me.txtProxyHost.Size = New System.Drawing.Size(183, 21)
        Me.txtProxyHost.TabIndex = 27
        '
        'chkUseProxy
        '
        Me.chkUseProxy.AutoSize = True
        Me.chkUseProxy.Location = New System.Drawing.Point(24, 284)
        Me.chkUseProxy.Name = "chkUseProxy"
        Me.chkUseProxy.Size = New System.Drawing.Size(110, 17)
        Me.chkUseProxy.TabIndex = 25
        Me.chkUseProxy.Text = "Use Proxy Server"
        Me.chkUseProxy.UseVisualStyleBackColor = True
        '
        'txtProxyPort
        '
        Me.txtProxyPort.Location = New System.Drawing.Point(127, 334)
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.Size = New System.Drawing.Size(38, 21)
        Me.txtProxyPort.TabIndex = 29
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(90, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Port:"
        '
        'txtProxyUsername
        '
        Me.txtProxyUsername.Location = New System.Drawing.Point(389, 306)
        Me.txtProxyUsername.Name = "txtProxyUsername"
        Me.txtProxyUsername.Size = New System.Drawing.Size(183, 21)
        Me.txtProxyUsername.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 310)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Username:"
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.Location = New System.Drawing.Point(389, 333)
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.Size = New System.Drawing.Size(183, 21)
        Me.txtProxyPassword.TabIndex = 33
        Me.txtProxyPassword.UseSystemPasswordChar = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(326, 336)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Password:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(65, 219)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Verbosity:"
        '
        'cboLogLevel
        '
        Me.cboLogLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLogLevel.FormattingEnabled = True
        Me.cboLogLevel.Location = New System.Drawing.Point(127, 216)
        Me.cboLogLevel.Name = "cboLogLevel"
        Me.cboLogLevel.Size = New System.Drawing.Size(183, 21)
        Me.cboLogLevel.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(320, 219)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(133, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Purge log when it exceeds"
        '
        'errMain
        '
        Me.errMain.ContainerControl = Me
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiGroupBox4.ForeColor = System.Drawing.Color.DimGray
        Me.UiGroupBox4.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox4.Location = New System.Drawing.Point(8, 122)
        Me.UiGroupBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(676, 21)
        Me.UiGroupBox4.TabIndex = 12
        Me.UiGroupBox4.Text = "IP Address Detection"
        Me.UiGroupBox4.UseThemes = False
        '
        'cboMethod
        '
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.FormattingEnabled = True
        Me.cboMethod.Items.AddRange(New Object() {"Manual", "Start with Windows", "Run as Service"})
        Me.cboMethod.Location = New System.Drawing.Point(127, 148)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(183, 21)
        Me.cboMethod.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 151)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Detection Method:"
        '
        'cmdOptions
        '
        Me.cmdOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOptions.Location = New System.Drawing.Point(323, 146)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(77, 23)
        Me.cmdOptions.TabIndex = 15
        Me.cmdOptions.Text = "Options..."
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'cmdSvcStart
        '
        Me.cmdSvcStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSvcStart.Location = New System.Drawing.Point(417, 85)
        Me.cmdSvcStart.Name = "cmdSvcStart"
        Me.cmdSvcStart.Size = New System.Drawing.Size(55, 21)
        Me.cmdSvcStart.TabIndex = 10
        Me.cmdSvcStart.Text = "Start"
        Me.cmdSvcStart.UseVisualStyleBackColor = True
        '
        'cmdSvcStop
        '
        Me.cmdSvcStop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSvcStop.Location = New System.Drawing.Point(478, 85)
        Me.cmdSvcStop.Name = "cmdSvcStop"
        Me.cmdSvcStop.Size = New System.Drawing.Size(55, 21)
        Me.cmdSvcStop.TabIndex = 11
        Me.cmdSvcStop.Text = "Stop"
        Me.cmdSvcStop.UseVisualStyleBackColor = True
        '
        'scMain
        '
        Me.scMain.ServiceName = "SyreRioUpdaterSvc"
        '
        'chkSSL
        '
        Me.chkSSL.AutoSize = True
        Me.chkSSL.Location = New System.Drawing.Point(24, 56)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(137, 17)
        Me.chkSSL.TabIndex = 7
        Me.chkSSL.Text = "Use Secure Connection"
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(520, 219)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "KB"
        '
        'chkVerCheck
        '
        Me.chkVerCheck.AutoSize = True
        Me.chkVerCheck.Location = New System.Drawing.Point(24, 79)
        Me.chkVerCheck.Name = "chkVerCheck"
        Me.chkVerCheck.Size = New System.Drawing.Size(250, 17)
        Me.chkVerCheck.TabIndex = 8
        Me.chkVerCheck.Text = "Check for new version every                     days"
        Me.chkVerCheck.UseVisualStyleBackColor = True
        '
        'cboVerCheckDays
        '
        Me.cboVerCheckDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVerCheckDays.FormattingEnabled = True
        Me.cboVerCheckDays.Location = New System.Drawing.Point(185, 77)
        Me.cboVerCheckDays.Name = "cboVerCheckDays"
        Me.cboVerCheckDays.Size = New System.Drawing.Size(55, 21)
        Me.cboVerCheckDays.TabIndex = 9
        '
        'cboPurgeSize
        '
        Me.cboPurgeSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPurgeSize.FormattingEnabled = True
        Me.cboPurgeSize.Location = New System.Drawing.Point(459, 216)
        Me.cboPurgeSize.Name = "cboPurgeSize"
        Me.cboPurgeSize.Size = New System.Drawing.Size(55, 21)
        Me.cboPurgeSize.TabIndex = 22
        '
        'cboAutoStartMode
        '
        Me.cboAutoStartMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoStartMode.FormattingEnabled = True
        Me.cboAutoStartMode.Location = New System.Drawing.Point(417, 57)
        Me.cboAutoStartMode.Name = "cboAutoStartMode"
        Me.cboAutoStartMode.Size = New System.Drawing.Size(155, 21)
        Me.cboAutoStartMode.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Auto-Start Mode:"
        '
        'ucOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboAutoStartMode)
        Me.Controls.Add(Me.cboPurgeSize)
        Me.Controls.Add(Me.cboVerCheckDays)
        Me.Controls.Add(Me.chkVerCheck)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkSSL)
        Me.Controls.Add(Me.cmdSvcStop)
        Me.Controls.Add(Me.cmdSvcStart)
        Me.Controls.Add(Me.cmdOptions)
        Me.Controls.Add(Me.cboMethod)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.UiGroupBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboLogLevel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtProxyPassword)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtProxyUsername)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtProxyPort)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkUseProxy)
        Me.Controls.Add(Me.txtProxyHost)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UiGroupBox3)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucOptions"
        Me.Size = New System.Drawing.Size(719, 466)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProxyHost As System.Windows.Forms.TextBox
    Friend WithEvents chkUseProxy As System.Windows.Forms.CheckBox
    Friend WithEvents txtProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProxyUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtProxyPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboLogLevel As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents errMain As System.Windows.Forms.ErrorProvider
    Friend WithEvents cboMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox4 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents cmdSvcStart As System.Windows.Forms.Button
    Friend WithEvents cmdSvcStop As System.Windows.Forms.Button
    Friend WithEvents scMain As System.ServiceProcess.ServiceController
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkVerCheck As System.Windows.Forms.CheckBox
    Friend WithEvents cboVerCheckDays As System.Windows.Forms.ComboBox
    Friend WithEvents cboPurgeSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboAutoStartMode As System.Windows.Forms.ComboBox

End Class
