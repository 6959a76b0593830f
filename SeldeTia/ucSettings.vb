Public Class ucSettings
    Private m_MF As MainFrame
    Public Sub New(ByVal mf As MainFrame)
        InitializeComponent()
        m_MF = mf
    End Sub

    Private Sub lnkLog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLog.LinkClicked
        m_MF.LoadLog()
    End Sub

    Private Sub lnkSettings_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSettings.LinkClicked
        m_MF.LoadOptions()
    End Sub

    Private Sub lnkAbout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAbout.LinkClicked
        Dim f As New frmAbout(m_MF)
        f.ShowDialog(m_MF)
    End Sub

    Private Sub lnkSendDiag_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSendDiag.LinkClicked
        Dim f As New frmDiag(m_MF)
        f.ShowDialog()
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Process.Start(m_MF.Manager.AppSettings.HelpFileAddress)
    End Sub

    Private Sub lnkUpdates_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUpdates.LinkClicked

        'Initialize our Http helper class
        Dim versionFile As String = m_MF.Manager.AppSettings.VersionTxtFileAddress
        Dim httpHelper As New HttpHelper

        'Use the current proxy settings for this version lookup
        If m_MF.Manager.Settings.UseProxy Then
            httpHelper.ProxyAddress = m_MF.Manager.Settings.ProxyHost & ":" & m_MF.Manager.Settings.ProxyPort
            httpHelper.ProxyUsername = m_MF.Manager.Settings.ProxyUsername
            httpHelper.ProxyPassword = m_MF.Manager.Settings.ProxyPassword
        End If

        'Shouldnt take that long to download the version file, 5 seconds is plenty
        httpHelper.Timeout = 5

        'Download the version file from the server
        Dim versionText As String = httpHelper.GetUrl(versionFile)

        'If there is any problem downloading, show them the problem and return
        If httpHelper.IsError Then
            MsgBox(httpHelper.ErrorMsg)
            Exit Sub
        End If

        'The results should be in the form "<build number> <msi location>"
        ' The first portion is the build number, the second portion is the download
        ' location to the msi update
        Dim parts() As String = versionText.Split(" "c)

        Dim versionNumber As Integer
        If parts.Length < 2 OrElse Not Integer.TryParse(parts(0), versionNumber) Then
            MsgBox("The version file could not be read: " & versionText, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim msiLocation As String = parts(1)

        'Get the current build number
        If My.Application.Info.Version.Build < versionNumber Then
            'There is a newer version, ask user if they want to install it now
            If MsgBox("A newer version of this application is available.  Would you like to install " & _
                      "the new version now?", _
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                'Launch the msi, only from a web address
                Dim msiUri As Uri = Nothing
                If Uri.TryCreate(msiLocation, UriKind.Absolute, msiUri) AndAlso _
                   (msiUri.Scheme = Uri.UriSchemeHttp OrElse msiUri.Scheme = Uri.UriSchemeHttps) Then
                    Process.Start(msiUri.AbsoluteUri)
                Else
                    MsgBox("The update location is not a web address: " & msiLocation, MsgBoxStyle.Exclamation)
                End If
            End If
        Else
            'There are no newer updates
            MsgBox("You are running the most recent version of this application.", MsgBoxStyle.Information)
        End If


    End Sub
End Class
