Imports System.ServiceProcess
Imports System.Threading
Imports System.Timers

Public Class frmRemoteStart
    Public WithEvents tmStatus As New System.Timers.Timer
    Dim mServiceControl As ServiceController
    Dim Role As String

    Public MyComputer As String

    Public Event NewMessage(ByVal message As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmRemoteStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmStatus.Enabled = False
    End Sub

    Private Sub TimerExpired(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmStatus.Elapsed
        On Error Resume Next
        Label1.Text = "Status: " + mServiceControl.Status.ToString

        ' ServiceController caches Status until Refresh, so the label above shows the value read
        ' on the previous tick.
        mServiceControl.Refresh()

        ' Role picks which status ends the wait early and hides the dialog.
        Select Case Role
            Case "start"
                If mServiceControl.Status = ServiceControllerStatus.Running Then
                    ProgressBar.Value = ProgressBar.Maximum
                    Me.Visible = False
                    tmStatus.Enabled = False
                    Exit Sub
                End If
            Case "stop"
                If mServiceControl.Status = ServiceControllerStatus.Stopped Then
                    ProgressBar.Value = ProgressBar.Maximum
                    Me.Visible = False
                    tmStatus.Enabled = False
                    Exit Sub
                End If
        End Select

        If ProgressBar.Value < ProgressBar.Maximum Then ProgressBar.Value += 1

        ' Reached only when the target status did not appear within the tick budget.
        If ProgressBar.Value = ProgressBar.Maximum Then
            tmStatus.Enabled = False
            RaiseEvent NewMessage("Could not start the service. Current status is: " + mServiceControl.Status.ToString)
            Me.Visible = False
        End If
    End Sub

    Public Sub StartService(ByVal CompName As String)
        MyComputer = CompName
        ' The work runs on a new thread so the caller returns immediately.
        Dim myThread As New Thread(AddressOf StartThread)
        myThread.Start()
    End Sub

    Private Sub StartThread()
        Role = "start"
        Label1.Text = "Starting the VNC service on " + MyComputer + " ...."

        ProgressBar.Minimum = 0
        ' 60 steps at 500 ms per tick give the service about 30 seconds to reach the target status
        ' before the timeout message.
        ProgressBar.Maximum = 60
        tmStatus.Interval = 500
        tmStatus.Enabled = True
        Try
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC", MyComputer)
            mServiceControl.Start()
        Catch ex As Exception

        End Try

        ' Both service names are tried and their failures ignored; the timer polls whichever
        ' controller was assigned last.
        Try
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC4", MyComputer)
            mServiceControl.Start()
        Catch ex As Exception

        End Try
        Me.Visible = False
    End Sub

    Public Sub StopService(ByVal compname As String)
        MyComputer = compname
        Dim myThread As New Thread(AddressOf StopThread)
        myThread.Start()
    End Sub

    Private Sub StopThread()
        Role = "stop"
        Label1.Text = "Stopping the VNC service on " + MyComputer + " ...."

        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 60
        tmStatus.Interval = 500
        tmStatus.Enabled = True
        Try
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC", MyComputer)
            mServiceControl.Stop()
        Catch ex As Exception

        End Try

        Try
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC4", MyComputer)
            mServiceControl.Stop()
        Catch ex As Exception

        End Try

        Me.Visible = False
    End Sub
End Class
