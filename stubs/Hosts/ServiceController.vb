' Stand-in for System.ServiceProcess.ServiceController (not implemented on Mono): each host's services and their
' states are kept in the state folder (services-<host>.txt, "name=Running|Stopped" lines). This machine is seeded
' with the VNC and remote-desktop services the program starts and stops; other hosts have none unless a file exists.
Imports System.IO

Namespace System.ServiceProcess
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

        Private Shared ReadOnly Seed As String() = {"WinVNC=Running", "TermService=Running", "Remote Desktop Help Session Manager=Running", "VNCScan Service=Stopped"}

        Public Property ServiceName As String
        Public Property MachineName As String

        Public Sub New(ByVal name As String)
            Me.New(name, ".")
        End Sub

        Public Sub New(ByVal name As String, ByVal machineName As String)
            ServiceName = name
            Me.MachineName = machineName
        End Sub

        Public ReadOnly Property DisplayName As String
            Get
                Return ServiceName
            End Get
        End Property

        Friend Shared Function StateFile(ByVal machine As String) As String
            Dim key As String = If(StandIn.IsThisMachine(machine), "localhost", machine.ToLowerInvariant())
            Dim file As String = Path.Combine(StandIn.StateDir(), "services-" & key & ".txt")
            If key = "localhost" AndAlso Not IO.File.Exists(file) Then IO.File.WriteAllLines(file, Seed)
            Return file
        End Function

        Friend Shared Function ReadStates(ByVal machine As String) As Dictionary(Of String, String)
            Dim file As String = StateFile(machine)
            If Not IO.File.Exists(file) Then Throw New InvalidOperationException("Cannot open Service Control Manager on computer '" & machine & "'. This operation might require other privileges.")
            Dim states As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In IO.File.ReadAllLines(file)
                Dim i As Integer = line.IndexOf("="c)
                If i > 0 Then states(line.Substring(0, i)) = line.Substring(i + 1)
            Next
            Return states
        End Function

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Dim states = ReadStates(MachineName)
                If Not states.ContainsKey(ServiceName) Then Throw New InvalidOperationException("Service " & ServiceName & " was not found on computer '" & MachineName & "'.")
                Return CType([Enum].Parse(GetType(ServiceControllerStatus), states(ServiceName)), ServiceControllerStatus)
            End Get
        End Property

        Friend Shared Sub SetState(ByVal machine As String, ByVal name As String, ByVal state As ServiceControllerStatus)
            SyncLock GetType(ServiceController)
                Dim states = ReadStates(machine)
                states(name) = state.ToString()
                IO.File.WriteAllLines(StateFile(machine), states.Select(Function(p) p.Key & "=" & p.Value).ToArray())
            End SyncLock
        End Sub

        Public Sub Start()
            If Status = ServiceControllerStatus.Running Then Throw New InvalidOperationException("Cannot start service " & ServiceName & " on computer '" & MachineName & "'. An instance of the service is already running.")
            SetState(MachineName, ServiceName, ServiceControllerStatus.Running)
        End Sub

        Public Sub [Stop]()
            If Status = ServiceControllerStatus.Stopped Then Throw New InvalidOperationException("Cannot stop " & ServiceName & " service on computer '" & MachineName & "'.")
            SetState(MachineName, ServiceName, ServiceControllerStatus.Stopped)
        End Sub

        Public Sub Refresh()
        End Sub

        Public Sub WaitForStatus(ByVal desiredStatus As ServiceControllerStatus)
            WaitForStatus(desiredStatus, TimeSpan.MaxValue)
        End Sub

        Public Sub WaitForStatus(ByVal desiredStatus As ServiceControllerStatus, ByVal timeout As TimeSpan)
            If Status <> desiredStatus Then Throw New TimeoutException("Time out has expired and the operation has not been completed.")
        End Sub

        Public Sub Close()
        End Sub
    End Class
End Namespace
