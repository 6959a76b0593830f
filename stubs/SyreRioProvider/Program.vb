' STAND-IN: runs ProviderServer, the provider's web service as the updater's proxy sees it.
' Usage: SyreRioProvider.exe <port> <accounts file>; files for other paths come from the folder
' "www" beside the accounts file. Ctrl+C stops it.

Imports System.IO
Imports System.Threading

Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.WriteLine("usage: SyreRioProvider.exe <port> <accounts file>")
            Return 2
        End If
        Dim sData As String = Path.GetFullPath(args(1))
        Dim server As New ProviderServer(sData, Path.Combine(Path.GetDirectoryName(sData), "www"))
        Dim stopped As New ManualResetEvent(False)
        AddHandler Console.CancelKeyPress, Sub(sender, e)
                                               e.Cancel = True
                                               stopped.Set()
                                           End Sub
        server.Start(CInt(args(0)))
        Console.WriteLine("SyreRio stand-in listening on port " & args(0) & " (Ctrl+C stops it)")
        stopped.WaitOne()
        server.Stop()
        Return 0
    End Function

End Module
