' Sends stop, start or stop-then-start requests to the WinVNC service on a list of computers, and
' logs each result as a colored line in lstLog. Each public entry method stores the names in the
' shared Computers field and starts one background thread. That thread walks the list, sets
' MyComputer and calls TryStop and/or TryStart. Addtext moves every log write onto the UI thread.
' In a restart, tmStatus and Ready make the worker pause for about one second between stop and
' start.
Imports System.Threading
Imports System.ServiceProcess

Public Class frmMassRestart

    Public WithEvents tmStatus As New System.Timers.Timer
    Dim mServiceControl As ServiceController
    Dim Role As String
    Public MyComputer As String
    Dim Computers() As String
    ''' <summary>
    ''' Ticked sets this True and RestartThread sets it back to False after each pause; it is the
    ''' only signal the worker waits on.
    ''' </summary>
    Dim Ready As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Ticked(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmStatus.Elapsed
        Ready = True
        tmStatus.Stop()
        tmStatus.Enabled = False
    End Sub


    Private Sub frmMassRestart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the single column as wide as the list minus 4 pixels, so a 300-pixel list gets a
        ' 296-pixel column; Resize repeats this.
        lstLog.Columns(0).Width = lstLog.Width - 4
        ' Addtext hands worker-thread calls to the UI thread; cross-thread checks stay off as before.
        CheckForIllegalCrossThreadCalls = False
        Me.Text = Now() & " - VNC Service Log"
        ' These 1000 ms are the pause RestartThread makes between stop and start on each computer.
        tmStatus.Interval = 1000
        tmStatus.Enabled = False
        Ready = False
    End Sub

    Public Sub StartService(ByVal CompName() As String)
        ' The thread reads the shared Computers field, so it uses whichever array was stored last.
        Computers = CompName
        Dim newthread As New Thread(AddressOf StartThread)
        newthread.Start()
    End Sub

    Public Sub StopService(ByVal CompName() As String)
        Computers = CompName
        Dim newthread As New Thread(AddressOf StopThread)
        newthread.Start()
    End Sub

    Public Sub RestartService(ByVal CompName() As String)
        Computers = CompName
        Dim newthread As New Thread(AddressOf RestartThread)
        newthread.Start()
    End Sub

    Private Sub RestartThread()
        Dim Computer As Integer
        For Computer = 0 To UBound(Computers)
            ' An empty name ends the loop and skips the names after it: {"PC1", "", "PC2"} handles
            ' only PC1.
            If Computers(Computer) = "" Then
                Exit For
            Else
                MyComputer = Computers(Computer)
                Addtext(0, "Sending stop request to " & Computers(Computer))
                TryStop(Computers(Computer))
                ' On this worker thread InvokeRequired is True, so DoEvents is never called and
                ' the loop just spins until the timer's Elapsed handler sets Ready.
                tmStatus.Enabled = True
                tmStatus.Start()
                While Ready = False
                    If Not Me.InvokeRequired Then Application.DoEvents()
                End While
                Ready = False
                Addtext(0, "Sending start request to " & Computers(Computer))
                TryStart(Computers(Computer))
            End If
        Next
        ' Gray "Done" is logged once the whole list, or the part before an empty name, has been
        ' processed.
        Addtext(3, "Done")
    End Sub

    Private Sub StartThread()
        Dim Computer As Integer
        For Computer = 0 To UBound(Computers)
            If Computers(Computer) = "" Then
                Exit For
            Else
                MyComputer = Computers(Computer)
                Addtext(0, "Sending start request to " & Computers(Computer))
                TryStart(Computers(Computer))
            End If
        Next
        Addtext(3, "Done")
    End Sub

    Private Sub StopThread()
        Dim Computer As Integer
        For Computer = 0 To UBound(Computers)
            If Computers(Computer) = "" Then
                Exit For
            Else
                MyComputer = Computers(Computer)
                Addtext(0, "Sending stop request to " & Computers(Computer))
                TryStop(Computers(Computer))
            End If
        Next
        Addtext(3, "Done")
    End Sub

    Private Sub TryStop(ByVal mComputer As String)
        Role = "stop"
        Try
            mServiceControl = New ServiceController("WinVNC", mComputer)
            ' Any status other than Stopped, pending states included, gets a Stop call, and
            ' success is logged as soon as the request is sent.
            If (mServiceControl.Status = ServiceControllerStatus.Stopped) = False Then
                mServiceControl.Stop()
                Addtext(1, "Service stopped on " & mComputer)
            Else
                Addtext(3, "Service not running on " & mComputer)
            End If
        Catch ex As Exception
            ' ex.ToString includes inner exceptions, so a pipe-ended message anywhere in the chain
            ' is logged as access or RPC trouble; other errors show ex.Message.
            If InStr(ex.ToString, "The pipe has been ended") < 1 Then
                Addtext(2, "Could not stop service.  " & vbNewLine & "Error is: " & ex.Message)
            Else
                Addtext(2, "Access Denied or no RPC service on " & mComputer)
            End If
        Finally
            If mServiceControl IsNot Nothing Then mServiceControl.Dispose()
        End Try
    End Sub

    Private Sub TryStart(ByVal mComputer As String)
        Role = "start"
        Try
            mServiceControl = New ServiceController("WinVNC", mComputer)
            ' Waits up to 30 seconds for a stop that is still in progress; if it does not finish,
            ' WaitForStatus throws and the catch logs a failed start.
            If mServiceControl.Status = ServiceControllerStatus.StopPending Then
                mServiceControl.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
            End If
            If (mServiceControl.Status = ServiceControllerStatus.Running) = False Then
                mServiceControl.Start()
                Addtext(1, "Service started on " & mComputer)
            Else
                Addtext(2, "Service alread started on " & mComputer)
            End If
        Catch ex As Exception
            If InStr(ex.ToString, "The pipe has been ended") < 1 Then
                Addtext(2, "Could not start service.  " & vbNewLine & "Error is: " & ex.Message)
            Else
                Addtext(2, "Access Denied or no RPC service on " & mComputer)
            End If
        Finally
            If mServiceControl IsNot Nothing Then mServiceControl.Dispose()
        End Try
    End Sub

    Private Sub Addtext(ByVal MessageCode As Integer, ByVal message As String)
        If lstLog.InvokeRequired Then
            Try
                ' Invoke runs Addtext again on the UI thread, where InvokeRequired is False, and
                ' blocks the worker until the line has been added.
                lstLog.Invoke(New Action(Of Integer, String)(AddressOf Addtext), MessageCode, message)
            Catch ex As Exception
                ' The log was closed while the thread still runs.
            End Try
            Return
        End If
        Dim mlvi As New ListViewItem
        ' Any code other than 0 to 3 adds an item with empty text.
        Select Case MessageCode
            Case 0
                mlvi.ForeColor = Color.Black
                mlvi.Text = message
            Case 1
                mlvi.ForeColor = Color.Green
                mlvi.Text = message
            Case 2
                mlvi.ForeColor = Color.Red
                mlvi.Text = message
            Case 3
                mlvi.ForeColor = Color.Gray
                mlvi.Text = message
        End Select
        lstLog.Items.Add(mlvi)
        lstLog.Refresh()
        lstLog.Items(lstLog.Items.Count - 1).EnsureVisible()
    End Sub

    Private Sub frmMassRestart_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.Dispose()
    End Sub

    Private Sub frmMassRestart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        lstLog.Columns(0).Width = lstLog.Width - 4
    End Sub

    Private Sub lstLog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLog.SelectedIndexChanged

    End Sub
End Class
