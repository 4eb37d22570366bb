Imports System.ServiceProcess
Imports System.Threading
Imports System.Timers

Public Class frmRemoteStart
    ''' <summary>
    ''' Polls the remote service status every 500 ms once BeginWait enables it, and the tick count
    ''' on the progress bar serves as the timeout.
    ''' </summary>
    Public WithEvents tmStatus As New System.Timers.Timer
    Dim mServiceControl As ServiceController
    Dim Role As String

    Public MyComputer As String

    Public Event NewMessage(ByVal message As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Raises Elapsed on the form's UI thread, so TimerExpired can update the label and
        ' progress bar directly.
        tmStatus.SynchronizingObject = Me
    End Sub

    Private Sub frmRemoteStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmStatus.Enabled = False
    End Sub

    Private Sub TimerExpired(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmStatus.Elapsed
        ' Any failing step is skipped and the handler carries on, for example reading the status
        ' before a worker thread has assigned a controller.
        On Error Resume Next
        Label1.Text = "Status: " + mServiceControl.Status.ToString

        mServiceControl.Refresh()

        ' Role picks the target status: Running for start and Stopped for stop. Reaching it fills
        ' the bar, stops the timer and hides the form.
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

        ' Each tick adds one. With Maximum 60 and a 500 ms interval, the wait gives up after about
        ' 60 × 0.5 = 30 seconds.
        If ProgressBar.Value < ProgressBar.Maximum Then ProgressBar.Value += 1

        If ProgressBar.Value = ProgressBar.Maximum Then
            tmStatus.Enabled = False
            ' This is raised for both roles whenever the bar fills without the target status being
            ' reached.
            RaiseEvent NewMessage("Could not start the service. Current status is: " + mServiceControl.Status.ToString)
            Me.Visible = False
        End If
    End Sub

    Private Sub BeginWait(ByVal text As String)
        If Me.InvokeRequired Then
            ' This is called from worker threads, so the label, bar and timer settings are rerun
            ' on the UI thread.
            Me.Invoke(New Action(Of String)(AddressOf BeginWait), text)
            Exit Sub
        End If
        Label1.Text = text
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 60
        ProgressBar.Value = 0
        tmStatus.Interval = 500
        tmStatus.Enabled = True
    End Sub

    Public Sub StartService(ByVal CompName As String)
        MyComputer = CompName
        ' A new thread runs the service calls, so the caller does not wait on the remote machine.
        Dim myThread As New Thread(AddressOf StartThread)
        myThread.Start()
    End Sub

    Private Sub StartThread()
        ' Role is set before BeginWait enables the timer, so the first tick compares against the
        ' right target status.
        Role = "start"
        BeginWait("Starting the VNC service on " + MyComputer + " ....")
        Try
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC", MyComputer)
            mServiceControl.Start()
        Catch ex As Exception

        End Try

        ' Both service names are tried and their failures ignored; the timer polls the second
        ' controller only when its start call succeeded.
        Try
            Dim secondControl As New System.ServiceProcess.ServiceController("WinVNC4", MyComputer)
            secondControl.Start()
            mServiceControl = secondControl
        Catch ex As Exception

        End Try
    End Sub

    Public Sub StopService(ByVal compname As String)
        MyComputer = compname
        Dim myThread As New Thread(AddressOf StopThread)
        myThread.Start()
    End Sub

    Private Sub StopThread()
        Role = "stop"
        BeginWait("Stopping the VNC service on " + MyComputer + " ....")
        Try
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC", MyComputer)
            mServiceControl.Stop()
        Catch ex As Exception

        End Try

        Try
            ' The controller is assigned before Stop is called, so the timer polls WinVNC4 even
            ' when this Stop call fails.
            mServiceControl = New System.ServiceProcess.ServiceController("WinVNC4", MyComputer)
            mServiceControl.Stop()
        Catch ex As Exception

        End Try

        ' This method runs on a worker thread, so Hide is passed through Invoke to run on the
        ' form's UI thread.
        If Me.InvokeRequired Then Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Hide))
    End Sub
End Class
