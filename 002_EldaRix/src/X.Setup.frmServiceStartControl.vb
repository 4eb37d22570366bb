''' <summary>
''' Starts or stops the service named "VNCScan Service" on a chosen computer while showing progress.
''' `StartService` and `StopService` set the target computer and a 0–60 progress range, then launch
''' a background thread. That thread records `Role`, enables a 500 ms timer and issues the `Start`
''' or `Stop` call. Each timer tick reads the service status, hides the form once the wanted state
''' is reached, and otherwise advances the progress bar. After 60 ticks (about 30 seconds) it gives
''' up and raises `NewMessage`. `Role`, `MyComputer` and `mServiceControl` are written on the worker
''' thread and read by the timer handler.
''' </summary>
Public Class frmServiceStart
    Public WithEvents tmStatus As New System.Timers.Timer()
    Dim mServiceControl As ServiceProcess.ServiceController
    Dim Role As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        tmStatus.SynchronizingObject = Me

    End Sub

    Public MyComputer As String
    Public Event NewMessage(ByVal message As String)

    Private Sub frmRemoteStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmStatus.Enabled = False
    End Sub

    Private Sub TimerExpired(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmStatus.Elapsed
        ' `ServiceController` caches `Status` until `Refresh`, so the label shows the value from
        ' before this tick's refresh.
        Label1.Text = "Status: " & mServiceControl.Status.ToString
        mServiceControl.Refresh()

        Select Case Role
            Case "start"
                If mServiceControl.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    ProgressBar.Value = ProgressBar.Maximum
                    MyBase.Visible = False
                    tmStatus.Enabled = False
                    Return
                End If

            Case "stop"
                If mServiceControl.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                    ProgressBar.Value = ProgressBar.Maximum
                    MyBase.Visible = False
                    tmStatus.Enabled = False
                    Return
                End If
        End Select

        ' With `Maximum` 60, a tick that finds the target state not reached moves the bar from,
        ' say, 59 to 60. The check below then stops the timer and reports failure.
        If ProgressBar.Value < ProgressBar.Maximum Then
            ProgressBar.Value += 1
        End If

        If ProgressBar.Value = ProgressBar.Maximum Then
            tmStatus.Enabled = False

            RaiseEvent NewMessage("Could not start the service. Current status is: " & mServiceControl.Status.ToString)

            MyBase.Visible = False
        End If
    End Sub

    Sub StartService(ByVal CompName As String)
        MyComputer = CompName
        Label1.Text = "Starting the VNCScan service on " & MyComputer & " ...."
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 60
        Dim startit As New System.Threading.Thread(AddressOf Me.StartThread)
        startit.Start()
    End Sub

    Private Sub StartThread()
        Me.Role = "start"
        tmStatus.Interval = 500
        ' The timer is enabled before `mServiceControl` is assigned below; its first tick comes
        ' one 500 ms interval later.
        tmStatus.Enabled = True
        Try

            mServiceControl = New ServiceProcess.ServiceController("VNCScan Service", MyComputer)

            ' If the service is already running, no start is attempted; the form reports this
            ' through `NewMessage` and disposes itself.
            If mServiceControl.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                mServiceControl.Start()
            Else
                RaiseEvent NewMessage("Service alread started on " & MyComputer)
                MyBase.Visible = False
                MyBase.Dispose()
            End If

        Catch e As Exception
            tmStatus.Enabled = False
            RaiseEvent NewMessage(e.Message & "-------" & vbCrLf & e.ToString)
            MyBase.Visible = False
        End Try

    End Sub

    Public Sub StopService(ByVal compname As String)
        MyComputer = compname
        Label1.Text = "Stopping the VNCScan service on " & MyComputer & " ...."
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 60
        Dim stopit As New System.Threading.Thread(AddressOf Me.StopThread)
        stopit.Start()
    End Sub

    Private Sub StopThread()
        Me.Role = "stop"
        tmStatus.Interval = 500
        tmStatus.Enabled = True

        Try
            mServiceControl = New ServiceProcess.ServiceController("VNCScan Service", MyComputer)
            If mServiceControl.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                mServiceControl.Stop()
            Else
                MsgBox("Service not running on " & MyComputer)
                MyBase.Visible = False
                MyBase.Dispose()
            End If
        Catch exc As Exception
            tmStatus.Enabled = False
            ' Exceptions whose text contains "The pipe has been ended" are shown to no one, but
            ' the form is still hidden.
            If InStr(exc.ToString, "The pipe has been ended") < 1 Then
                MsgBox("Could not stop service.  " & vbCrLf & "Error is: " & exc.Message)
            End If
            MyBase.Visible = False
        End Try

    End Sub

End Class
