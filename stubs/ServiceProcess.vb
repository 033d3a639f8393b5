' Stand-in for the Service Control Manager (System.ServiceProcess), which Mono does not implement.
' The services are the lines "ServiceName|DisplayName|Status" of $HOME/.winhost/services; Start and
' Stop rewrite the service's line.
Namespace Global.System.ServiceProcess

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
        Inherits ComponentModel.Component
        Private ReadOnly serviceName As String
        Public ReadOnly Property DisplayName As String
        Public ReadOnly Property Status As ServiceControllerStatus

        Private Sub New(ByVal line As String)
            Dim fields = line.Split("|"c)
            serviceName = fields(0)
            DisplayName = fields(1)
            Status = [Enum].Parse(GetType(ServiceControllerStatus), fields(2))
        End Sub

        Private Shared Function ServicesFile() As String
            Return IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".winhost", "services")
        End Function

        Public Shared Function GetServices() As ServiceController()
            Return IO.File.ReadAllLines(ServicesFile()).Where(Function(l) l.Contains("|")).Select(Function(l) New ServiceController(l)).ToArray()
        End Function

        Public ReadOnly Property CanStop As Boolean
            Get
                Return Status = ServiceControllerStatus.Running
            End Get
        End Property

        ''' <summary>
        ''' Here Start on a running service, or Stop on a stopped one, just rewrites the line. The
        ''' Service Control Manager would throw InvalidOperationException instead.
        ''' </summary>
        Public Sub Start()
            Rewrite(ServiceControllerStatus.Running)
        End Sub

        Public Sub [Stop]()
            Rewrite(ServiceControllerStatus.Stopped)
        End Sub

        Private Sub Rewrite(ByVal newStatus As ServiceControllerStatus)
            Dim lines = IO.File.ReadAllLines(ServicesFile())
            For i = 0 To lines.Length - 1
                If lines(i).StartsWith(serviceName & "|") Then lines(i) = serviceName & "|" & DisplayName & "|" & newStatus.ToString()
            Next
            IO.File.WriteAllLines(ServicesFile(), lines)
        End Sub
    End Class

End Namespace
