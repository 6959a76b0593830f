<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHome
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
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Dynamic DNS", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Static DNS", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom DNS", System.Windows.Forms.HorizontalAlignment.Left)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucHome))
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblStartup = New System.Windows.Forms.Label
        Me.lblStrategy = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblIP = New System.Windows.Forms.Label
        Me.lblLastUpdate = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkRefresh = New System.Windows.Forms.LinkLabel
        Me.lnkAddNew = New System.Windows.Forms.LinkLabel
        Me.scMain = New System.ServiceProcess.ServiceController
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lnkClear = New System.Windows.Forms.LinkLabel
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lvwMain = New System.Windows.Forms.ListView
        Me.colHostName = New System.Windows.Forms.ColumnHeader
        Me.colUpdate = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lnkStartupMode = New System.Windows.Forms.LinkLabel
        Me.lblUsername = New System.Windows.Forms.Label
        Me.lnkAccount = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Home"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lnkAccount)
        Me.GroupBox1.Controls.Add(Me.lblUsername)
        Me.GroupBox1.Controls.Add(Me.lnkStartupMode)
        Me.GroupBox1.Controls.Add(Me.lblStartup)
        Me.GroupBox1.Controls.Add(Me.lblStrategy)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblIP)
        Me.GroupBox1.Controls.Add(Me.lblLastUpdate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(700, 88)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Update Status"
        '
        'lblStartup
        '
        Me.lblStartup.AutoSize = True
        Me.lblStartup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartup.Location = New System.Drawing.Point(460, 42)
        Me.lblStartup.Name = "lblStartup"
        Me.lblStartup.Size = New System.Drawing.Size(24, 13)
        Me.lblStartup.TabIndex = 11
        Me.lblStartup.Text = "Yes"
        '
        'lblStrategy
        '
        Me.lblStrategy.AutoSize = True
        Me.lblStrategy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrategy.Location = New System.Drawing.Point(460, 21)
        Me.lblStrategy.Name = "lblStrategy"
        Me.lblStrategy.Size = New System.Drawing.Size(130, 13)
        Me.lblStrategy.TabIndex = 9
        Me.lblStrategy.Text = "Direct Interface (No NAT)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(354, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "IP Detection:"
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP.Location = New System.Drawing.Point(122, 63)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(79, 13)
        Me.lblIP.TabIndex = 7
        Me.lblIP.Text = "203.0.113.148"
        '
        'lblLastUpdate
        '
        Me.lblLastUpdate.AutoSize = True
        Me.lblLastUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpdate.Location = New System.Drawing.Point(122, 42)
        Me.lblLastUpdate.Name = "lblLastUpdate"
        Me.lblLastUpdate.Size = New System.Drawing.Size(133, 13)
        Me.lblLastUpdate.TabIndex = 1
        Me.lblLastUpdate.Text = "January 3 2007 8:03 A.M."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "IP Address:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Last IP Update:"
        '
        'lnkRefresh
        '
        Me.lnkRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkRefresh.AutoSize = True
        Me.lnkRefresh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkRefresh.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkRefresh.Location = New System.Drawing.Point(3, 1)
        Me.lnkRefresh.Name = "lnkRefresh"
        Me.lnkRefresh.Size = New System.Drawing.Size(72, 18)
        Me.lnkRefresh.TabIndex = 2
        Me.lnkRefresh.TabStop = True
        Me.lnkRefresh.Text = "Refresh List"
        Me.lnkRefresh.UseCompatibleTextRendering = True
        '
        'lnkAddNew
        '
        Me.lnkAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAddNew.AutoSize = True
        Me.lnkAddNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAddNew.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAddNew.Location = New System.Drawing.Point(595, 1)
        Me.lnkAddNew.Name = "lnkAddNew"
        Me.lnkAddNew.Size = New System.Drawing.Size(105, 18)
        Me.lnkAddNew.TabIndex = 3
        Me.lnkAddNew.TabStop = True
        Me.lnkAddNew.Text = "Add a New Host..."
        Me.lnkAddNew.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lnkAddNew.UseCompatibleTextRendering = True
        '
        'scMain
        '
        Me.scMain.ServiceName = "SyreRioUpdaterSvc"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lvwMain, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 122)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 61.76471!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 38.23529!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(719, 344)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lnkAddNew)
        Me.Panel1.Controls.Add(Me.lnkRefresh)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(8, 314)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(703, 22)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(8, 197)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(703, 111)
        Me.Panel2.TabIndex = 5
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lnkClear)
        Me.GroupBox3.Controls.Add(Me.picStatus)
        Me.GroupBox3.Controls.Add(Me.txtStatus)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(703, 103)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Update Results"
        '
        'lnkClear
        '
        Me.lnkClear.AutoSize = True
        Me.lnkClear.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkClear.Location = New System.Drawing.Point(601, 84)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(81, 13)
        Me.lnkClear.TabIndex = 22
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear Results"
        '
        'picStatus
        '
        Me.picStatus.Image = My.Resources.Resources.error32
        Me.picStatus.Location = New System.Drawing.Point(10, 24)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(32, 32)
        Me.picStatus.TabIndex = 13
        Me.picStatus.TabStop = False
        '
        'txtStatus
        '
        Me.txtStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(60, 24)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatus.Size = New System.Drawing.Size(622, 59)
        Me.txtStatus.TabIndex = 21
        '
        'lvwMain
        '
        Me.lvwMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colHostName, Me.colUpdate})
        Me.lvwMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMain.FullRowSelect = True
        ListViewGroup1.Header = "Dynamic DNS"
        ListViewGroup1.Name = "ListViewGroup1"
        ListViewGroup2.Header = "Static DNS"
        ListViewGroup2.Name = "ListViewGroup2"
        ListViewGroup3.Header = "Custom DNS"
        ListViewGroup3.Name = "ListViewGroup3"
        Me.lvwMain.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
        Me.lvwMain.HideSelection = False
        Me.lvwMain.Location = New System.Drawing.Point(8, 8)
        Me.lvwMain.Name = "lvwMain"
        Me.lvwMain.Size = New System.Drawing.Size(703, 183)
        Me.lvwMain.SmallImageList = Me.ImageList1
        Me.lvwMain.TabIndex = 6
        Me.lvwMain.UseCompatibleStateImageBehavior = False
        Me.lvwMain.View = System.Windows.Forms.View.Details
        '
        'colHostName
        '
        Me.colHostName.Text = "Host Name"
        Me.colHostName.Width = 590
        '
        'colUpdate
        '
        Me.colUpdate.Text = "Update?"
        Me.colUpdate.Width = 80
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "check.png")
        Me.ImageList1.Images.SetKeyName(1, "warning.png")
        Me.ImageList1.Images.SetKeyName(2, "error.png")
        '
        'lnkStartupMode
        '
        Me.lnkStartupMode.AutoSize = True
        Me.lnkStartupMode.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkStartupMode.Location = New System.Drawing.Point(354, 42)
        Me.lnkStartupMode.Name = "lnkStartupMode"
        Me.lnkStartupMode.Size = New System.Drawing.Size(87, 13)
        Me.lnkStartupMode.TabIndex = 23
        Me.lnkStartupMode.TabStop = True
        Me.lnkStartupMode.Text = "Startup Mode:"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.Location = New System.Drawing.Point(122, 21)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(53, 13)
        Me.lblUsername.TabIndex = 25
        Me.lblUsername.Text = "so and so"
        '
        'lnkAccount
        '
        Me.lnkAccount.AutoSize = True
        Me.lnkAccount.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAccount.Location = New System.Drawing.Point(16, 21)
        Me.lnkAccount.Name = "lnkAccount"
        Me.lnkAccount.Size = New System.Drawing.Size(68, 13)
        Me.lnkAccount.TabIndex = 26
        Me.lnkAccount.TabStop = True
        Me.lnkAccount.Text = "Username:"
        '
        'ucHome
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucHome"
        Me.Size = New System.Drawing.Size(719, 466)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblLastUpdate As System.Windows.Forms.Label
    Friend WithEvents lnkRefresh As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAddNew As System.Windows.Forms.LinkLabel
    Friend WithEvents scMain As System.ServiceProcess.ServiceController
    Friend WithEvents lblStrategy As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblStartup As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
    Friend WithEvents lvwMain As System.Windows.Forms.ListView
    Friend WithEvents colHostName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUpdate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lnkStartupMode As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents lblUsername As System.Windows.Forms.Label

End Class
