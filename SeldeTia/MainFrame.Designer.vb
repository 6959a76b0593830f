<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFrame
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrame))
        Me.picMainFrame = New System.Windows.Forms.PictureBox
        Me.lnkHome = New System.Windows.Forms.LinkLabel
        Me.lnkSettings = New System.Windows.Forms.LinkLabel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.niMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ctmSysTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miStartStop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.miRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.miExit = New System.Windows.Forms.ToolStripMenuItem
        Me.lnkLog = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lnkStartStop = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.tmrUI = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picMainFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctmSysTray.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picMainFrame
        '
        Me.picMainFrame.BackColor = System.Drawing.Color.White
        Me.picMainFrame.Location = New System.Drawing.Point(21, 107)
        Me.picMainFrame.Name = "picMainFrame"
        Me.picMainFrame.Size = New System.Drawing.Size(719, 466)
        Me.picMainFrame.TabIndex = 0
        Me.picMainFrame.TabStop = False
        '
        'lnkHome
        '
        Me.lnkHome.AutoSize = True
        Me.lnkHome.BackColor = System.Drawing.Color.Transparent
        Me.lnkHome.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHome.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkHome.LinkColor = System.Drawing.Color.White
        Me.lnkHome.Location = New System.Drawing.Point(55, 19)
        Me.lnkHome.Name = "lnkHome"
        Me.lnkHome.Size = New System.Drawing.Size(54, 25)
        Me.lnkHome.TabIndex = 0
        Me.lnkHome.TabStop = True
        Me.lnkHome.Text = "Home"
        Me.lnkHome.UseCompatibleTextRendering = True
        Me.lnkHome.VisitedLinkColor = System.Drawing.Color.White
        '
        'lnkSettings
        '
        Me.lnkSettings.AutoSize = True
        Me.lnkSettings.BackColor = System.Drawing.Color.Transparent
        Me.lnkSettings.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSettings.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSettings.LinkColor = System.Drawing.Color.White
        Me.lnkSettings.Location = New System.Drawing.Point(157, 19)
        Me.lnkSettings.Name = "lnkSettings"
        Me.lnkSettings.Size = New System.Drawing.Size(74, 25)
        Me.lnkSettings.TabIndex = 1
        Me.lnkSettings.TabStop = True
        Me.lnkSettings.Text = "Settings"
        Me.lnkSettings.UseCompatibleTextRendering = True
        Me.lnkSettings.VisitedLinkColor = System.Drawing.Color.White
        '
        'lnkHelp
        '
        Me.lnkHelp.AutoSize = True
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkHelp.LinkColor = System.Drawing.Color.White
        Me.lnkHelp.Location = New System.Drawing.Point(407, 19)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(44, 25)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.UseCompatibleTextRendering = True
        Me.lnkHelp.VisitedLinkColor = System.Drawing.Color.White
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.home
        Me.PictureBox2.Location = New System.Drawing.Point(17, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = My.Resources.Resources.preferences
        Me.PictureBox4.Location = New System.Drawing.Point(119, 19)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.TabIndex = 7
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = My.Resources.Resources.help2
        Me.PictureBox5.Location = New System.Drawing.Point(369, 19)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        '
        'niMain
        '
        Me.niMain.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.niMain.BalloonTipText = "Blah Blah Blah..."
        Me.niMain.BalloonTipTitle = "SyreRio Updater"
        Me.niMain.ContextMenuStrip = Me.ctmSysTray
        Me.niMain.Icon = CType(resources.GetObject("niMain.Icon"), System.Drawing.Icon)
        Me.niMain.Text = "SyreRio Updater" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Next Update: 10 Minutes"
        Me.niMain.Visible = True
        '
        'ctmSysTray
        '
        Me.ctmSysTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miStartStop, Me.ToolStripSeparator2, Me.miRestore, Me.ToolStripSeparator1, Me.miExit})
        Me.ctmSysTray.Name = "ctmSysTray"
        Me.ctmSysTray.Size = New System.Drawing.Size(152, 82)
        '
        'miStartStop
        '
        Me.miStartStop.Name = "miStartStop"
        Me.miStartStop.Size = New System.Drawing.Size(151, 22)
        Me.miStartStop.Text = "Start Updater"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(148, 6)
        '
        'miRestore
        '
        Me.miRestore.Name = "miRestore"
        Me.miRestore.Size = New System.Drawing.Size(151, 22)
        Me.miRestore.Text = "Restore"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'miExit
        '
        Me.miExit.Name = "miExit"
        Me.miExit.Size = New System.Drawing.Size(151, 22)
        Me.miExit.Text = "Exit"
        '
        'lnkLog
        '
        Me.lnkLog.AutoSize = True
        Me.lnkLog.BackColor = System.Drawing.Color.Transparent
        Me.lnkLog.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLog.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLog.LinkColor = System.Drawing.Color.White
        Me.lnkLog.Location = New System.Drawing.Point(280, 19)
        Me.lnkLog.Name = "lnkLog"
        Me.lnkLog.Size = New System.Drawing.Size(81, 25)
        Me.lnkLog.TabIndex = 2
        Me.lnkLog.TabStop = True
        Me.lnkLog.Text = "View Log"
        Me.lnkLog.UseCompatibleTextRendering = True
        Me.lnkLog.VisitedLinkColor = System.Drawing.Color.White
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.document_pulse
        Me.PictureBox1.Location = New System.Drawing.Point(242, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lnkStartStop
        '
        Me.lnkStartStop.AutoSize = True
        Me.lnkStartStop.BackColor = System.Drawing.Color.Transparent
        Me.lnkStartStop.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkStartStop.ForeColor = System.Drawing.Color.White
        Me.lnkStartStop.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkStartStop.LinkColor = System.Drawing.Color.White
        Me.lnkStartStop.Location = New System.Drawing.Point(133, 63)
        Me.lnkStartStop.Name = "lnkStartStop"
        Me.lnkStartStop.Size = New System.Drawing.Size(128, 19)
        Me.lnkStartStop.TabIndex = 11
        Me.lnkStartStop.TabStop = True
        Me.lnkStartStop.Text = "Running (click to stop)"
        Me.lnkStartStop.UseCompatibleTextRendering = True
        Me.lnkStartStop.VisitedLinkColor = System.Drawing.Color.White
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(22, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 14)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Updater Status:"
        '
        'tmrUI
        '
        Me.tmrUI.Interval = 1000
        '
        'MainFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.SyreRio11
        Me.ClientSize = New System.Drawing.Size(763, 593)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lnkStartStop)
        Me.Controls.Add(Me.lnkLog)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.picMainFrame)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.lnkHome)
        Me.Controls.Add(Me.lnkSettings)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainFrame"
        Me.Text = "SyreRio Updater"
        CType(Me.picMainFrame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctmSysTray.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picMainFrame As System.Windows.Forms.PictureBox
    Friend WithEvents lnkHome As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents niMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents ctmSysTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkLog As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkStartStop As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents miStartStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrUI As System.Windows.Forms.Timer
End Class
