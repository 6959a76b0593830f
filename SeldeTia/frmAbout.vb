Option Explicit On

Public Class frmAbout
    Private m_MF As MainFrame

    ''' <summary>
    ''' f must not be Nothing: the Load handler and both click handlers use it without a check.
    ''' </summary>
    Public Sub New(ByVal f As MainFrame)
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_MF = f

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Dim NewVersionURL As String = ""

        ' NewVersionURL reaches DoUpdate only when a newer version is found and the user
        ' answers Yes.
        If m_MF.Manager.CheckForNewVersion(NewVersionURL) Then
            If MsgBox("A newer version of this application is available.  Would you like to download and install this new version now?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SyreRio Updater") = MsgBoxResult.Yes Then
                m_MF.DoUpdate(NewVersionURL)
            End If
        Else
            MsgBox("You are running the most recent version of this application.", MsgBoxStyle.Information, "SyreRio Updater")
        End If

    End Sub

    Private Sub lnkWebSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebSite.LinkClicked
        Process.Start(m_MF.Manager.AppSettings.WebSiteURL)
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = m_MF.Manager.AppSettings.SvcNameShort + " Updater"
        Me.lblCopyright.Text = m_MF.Manager.AppSettings.Copyright
        Me.lblHeading.Text = m_MF.Manager.AppSettings.SvcNameShort + " Updater System Information:"

        'Update the about info
        Dim FileText As String = ""

        FileText = m_MF.Manager.AppSettings.SvcNameShort + " Updater - Version: " + System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString & vbCrLf & vbCrLf
        ' About.txt and About.png are looked up beside the executable, not in the working
        ' directory.
        Dim AboutFilePath As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        AboutFilePath = System.IO.Path.GetDirectoryName(AboutFilePath)
        AboutFilePath = System.IO.Path.Combine(AboutFilePath, "About.txt")
        Try
            FileText += My.Computer.FileSystem.ReadAllText(AboutFilePath)

        Catch ex As System.Exception
            'No big deal, we just won't show the about info.

        End Try

        Me.txtInfo.Text = FileText

        'Show the about image
        Dim ImagePath As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        ImagePath = System.IO.Path.GetDirectoryName(ImagePath)
        ImagePath = System.IO.Path.Combine(ImagePath, "About.png")
        Try
            ' As BackgroundImage, About.png is drawn behind the designer's Image. Image.FromFile
            ' keeps the file open while the image is in use.
            Me.picHeader.BackgroundImage = Image.FromFile(ImagePath)

        Catch ex As System.Exception
            'No problem, we just won't display the background image.

        End Try

    End Sub
End Class
