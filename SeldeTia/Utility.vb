Imports System
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

''' <summary>
''' Small helpers shared by the program and its screens.
''' </summary>
Public Class Utility

    ''' <summary>
    ''' The folder of the given assembly; Nothing means the program that is running.
    ''' </summary>
    Public Shared Function GetAppStartPath(ByVal oAssembly As Assembly) As String
        If oAssembly Is Nothing Then oAssembly = Assembly.GetEntryAssembly()
        If oAssembly Is Nothing Then oAssembly = Assembly.GetExecutingAssembly()
        Return Path.GetDirectoryName(oAssembly.Location)
    End Function

    ''' <summary>
    ''' Bounds the process's working set (in bytes) while its window is hidden. Where the system
    ''' does not allow it, the process keeps the set it has.
    ''' </summary>
    Public Shared Sub SetWorkingSet(ByVal iMax As Integer, ByVal iMin As Integer)
        Try
            Dim p As Process = Process.GetCurrentProcess()
            p.MaxWorkingSet = New IntPtr(iMax)
            p.MinWorkingSet = New IntPtr(iMin)
        Catch ex As Exception
        End Try
    End Sub

End Class
