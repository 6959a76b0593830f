Imports System
Imports System.Diagnostics
Imports System.ServiceProcess

''' <summary>
''' Installs, queries, stops and removes the updater's Windows service for ucOptions' "Run as
''' Service" mode. Queries go through ServiceController; installing and removing go through the
''' service control manager's command (sc.exe). Each call answers False where the service manager
''' can't be reached or refuses.
''' </summary>
Public Class ServiceManager

    Public Function IsServiceInstalled(ByVal sName As String) As Boolean
        Try
            For Each sc As ServiceController In ServiceController.GetServices()
                If String.Compare(sc.ServiceName, sName, True) = 0 Then Return True
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Function IsServiceRunning(ByVal sName As String) As Boolean
        Try
            Dim sc As New ServiceController(sName)
            Return sc.Status = ServiceControllerStatus.Running
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function InstallService(ByVal sPath As String, ByVal sName As String, ByVal sDisplayName As String) As Boolean
        Return RunSC(String.Format("create ""{0}"" binPath= ""\""{1}\"""" DisplayName= ""{2}"" start= auto", sName, sPath, sDisplayName))
    End Function

    Public Sub StopService(ByVal sName As String)
        Dim sc As New ServiceController(sName)
        sc.Stop()
    End Sub

    Public Function UnInstallService(ByVal sName As String) As Boolean
        Return RunSC(String.Format("delete ""{0}""", sName))
    End Function

    ''' <summary>
    ''' Runs sc.exe with the arguments and tells whether it succeeded.
    ''' </summary>
    Private Function RunSC(ByVal sArgs As String) As Boolean
        Try
            Dim psi As New ProcessStartInfo("sc.exe", sArgs)
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            Using p As Process = Process.Start(psi)
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
