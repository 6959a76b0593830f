' STAND-IN: not the real System.ServiceProcess. Mono's ServiceController throws
' NotImplementedException as soon as ServiceName is set, and this machine has no Windows service
' manager. This stands for a service manager that holds no services: the name is kept, and every
' call on the service answers as Windows does for a service that is not installed.

Imports System.ComponentModel

Public Enum ServiceControllerStatus
    Stopped = 1
    StartPending = 2
    StopPending = 3
    Running = 4
    ContinuePending = 5
    PausePending = 6
    Paused = 7
End Enum

Public Class ServiceController
    Inherits Component

    Private m_ServiceName As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        m_ServiceName = name
    End Sub

    Public Property ServiceName() As String
        Get
            Return m_ServiceName
        End Get
        Set(ByVal Value As String)
            m_ServiceName = Value
        End Set
    End Property

    Public ReadOnly Property Status() As ServiceControllerStatus
        Get
            Throw NotFound()
        End Get
    End Property

    Public Sub Start()
        Throw NotFound()
    End Sub

    Public Sub [Stop]()
        Throw NotFound()
    End Sub

    Public Sub ExecuteCommand(ByVal command As Integer)
        Throw NotFound()
    End Sub

    ''' <summary>
    ''' No services are installed here.
    ''' </summary>
    Public Shared Function GetServices() As ServiceController()
        Return New ServiceController() {}
    End Function

    Private Function NotFound() As InvalidOperationException
        Return New InvalidOperationException("Service " & m_ServiceName & " was not found on computer '.'.")
    End Function

End Class
