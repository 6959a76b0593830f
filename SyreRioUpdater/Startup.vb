' Picks a visible main window or a tray-only MainFrame from the first argument, then runs a
' message loop tied to no form.
Imports SeldeTia
Imports System.Windows.Forms

Public Class Startup

    <STAThread()> _
    Public Shared Sub Main(ByVal args As String())
        System.Environment.CurrentDirectory = Utility.GetAppStartPath(Nothing)
        If args.Length > 0 Then
            ' Any other first argument matches no case, so Main returns without opening anything.
            Select Case args(0).Trim.ToLower
                Case "-trayicon"
                    RunTray()
            End Select
        Else
            RunDesktop()
        End If
    End Sub

    Private Shared Sub RunDesktop()
        Application.EnableVisualStyles()
        Dim f As New MainFrame
        f.Show()
        f.Activate()
        ' With no form passed, closing the window does not end this loop; only Application.Exit
        ' does.
        Application.Run()
    End Sub

    Private Shared Sub RunTray()
        Application.EnableVisualStyles()
        Dim f As New MainFrame(True)
        Application.Run()
    End Sub

End Class
