''' <summary>
''' Measures network throughput to a share on one remote host by writing a generated file there and
''' then copying it back, timing each copy and logging the speed. The constructor stores the host
''' name, which every path and log line uses. A button click checks the inputs and starts TestSend
''' on a worker thread kept in th. TestSend then calls TestReceive, so upload and download always
''' run in that order on the same thread. Both reach the controls through EnableButtons and uLog,
''' which marshal onto the form's thread.
''' </summary>
Public Class frmSpeedTest2

    ''' <summary>
    ''' Set only by the constructor; used to build both the local and the remote temporary file
    ''' names, so both sides share the name "&lt;host&gt;.tmp".
    ''' </summary>
    Private MyHost As String
    Private MyUserName As String
    Private MyPassword As String
    Private TotalSize As String
    Private Transferred As Integer
    Dim Count As Integer = 1024
    Private Stat As Integer
    Private Abort As Boolean = False

    ''' <summary>
    ''' Worker thread for the current test; it stays Nothing until the first test starts.
    ''' </summary>
    Dim th As System.Threading.Thread

    Private Sub frmSpeedTest2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' If no test was ever started, th is Nothing and the resulting exception is absorbed
            ' by the empty catch.
            th.Abort()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSpeedTest2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Label2.Text = " on \\" & MyHost
        Me.Text = "Selrolio Lan Speed Tester - " & MyHost
    End Sub

    ''' <summary>
    ''' TestSend runs on a worker thread; it switches the controls and writes its log lines on the
    ''' form's thread.
    ''' </summary>
    Sub New(ByVal HostName As String)

        'set arguments
        MyHost = HostName

        'allow form access
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        ' This call is required by the Windows Form Designer.
        Call InitializeComponent()

    End Sub

    Private Sub TestSend()

        Dim SourceFile As String
        Dim DestinationFile As String

        Dim StartTime As Double
        Dim FinishTime As Double
        Dim Duration As Double
        Dim Duration2 As Double

        ' Remote target is \\host\share\host.tmp; TestReceive rebuilds the same two paths so it
        ' reads back exactly the file written here.
        DestinationFile = "\\" & MyHost & "\" & txtShare.Text & "\" & MyHost & ".tmp"
        SourceFile = Application.StartupPath & "\" & MyHost & ".tmp"

        'disable buttons
        ' The controls stay disabled until TestReceive finishes, so a second test cannot start
        ' while one is running.
        EnableButtons(False)

        Try
            System.IO.File.Delete(SourceFile)
        Catch ex As Exception

        End Try

        uLog("Creating temporary file chunk of " & txtSize.Text & "MB ...")

        'write a big chunk of data to file
        Dim bytes As Int64 = Val(txtSize.Text) * 1024
        Dim data As String
        data = New String("x", bytes)
        Try
            Using sw As New System.IO.StreamWriter(SourceFile, False)
                For i = 1 To 1024
                    sw.WriteLine(data)
                Next
                sw.Flush()
            End Using
        Catch ex As Exception
            uLog("Error creating file: " & ex.Message)
            EnableButtons(True)
            ' Re-enables the controls before leaving, because TestReceive, which normally does
            ' this, will not run.
            Exit Sub
        End Try

        ' Timing starts only after the local file exists, so only the network copy is measured.
        StartTime = Environment.TickCount

        uLog("Writing " & txtSize.Text & "MB to \\" & MyHost & "\" & txtShare.Text & "...")

        Try
            System.IO.File.Copy(SourceFile, DestinationFile, True)

        Catch ex As Exception
            uLog("Error sending file: " & ex.Message)
        End Try

        FinishTime = Environment.TickCount
        ' A failed copy still falls through to here, so the logged speed reflects how long the
        ' attempt took.
        Duration = (Math.Floor(FinishTime - StartTime)) / 1000
        Duration2 = Duration

        'speed test sucess
        Dim SpeedKBSec As Long = 0

        Try
            ' bytes×1024 is the file size in bytes, divided by seconds and then by 1024 for KB/s.
            ' For example, 10 MB taking 2.5 s gives 10,485,760 / 2.5 / 1024 = 4096 KB/s. A zero
            ' duration gives infinity, the Long assignment throws, and the speed stays 0.
            SpeedKBSec = ((bytes * 1024) / Duration2) / 1024
            SpeedKBSec = CType(SpeedKBSec, Decimal).Round(SpeedKBSec, 2)
        Catch ex As Exception

        End Try

        uLog("SEND SPEED: " & FormatNumber(SpeedKBSec, 0, TriState.False, TriState.True, TriState.True) & "KB/Sec in " & Duration2 & " seconds.")
        uLog("")

        'start download test
        TestReceive()

    End Sub

    Private Sub TestReceive()

        Dim SourceFile As String
        Dim DestinationFile As String

        DestinationFile = "\\" & MyHost & "\" & txtShare.Text & "\" & MyHost & ".tmp"
        SourceFile = Application.StartupPath & "\" & MyHost & ".tmp"

        'disable buttons
        EnableButtons(False)

        Try
            System.IO.File.Delete(SourceFile)
        Catch ex As Exception

        End Try


        uLog("Grabbing " & txtSize.Text & "MB from \\" & MyHost & "\" & txtShare.Text & "...")

        Dim StartTime As Double = Environment.TickCount

        Try
            ' The local copy was deleted just above, so this measures a fresh pull of the file
            ' TestSend wrote.
            System.IO.File.Copy(DestinationFile, SourceFile, True)

        Catch ex As Exception
            uLog("Error grabbing file: " & ex.Message)
        End Try

        Dim FinishTime As Double = Environment.TickCount

        Dim Duration As Double = (Math.Floor(FinishTime - StartTime)) / 1000
        ' A duration that rounds to 0 leads to the same caught overflow, and the logged speed is
        ' 0.
        Dim Duration2 As Double = Math.Round(Duration, 2)

        'speed test sucess
        Dim SpeedKBSec As Long = 0
        Dim bytes As Int64 = Val(txtSize.Text) * 1024 * 1024

        Try
            SpeedKBSec = (bytes / Duration2) / 1024
            SpeedKBSec = CType(SpeedKBSec, Decimal).Round(SpeedKBSec, 2)
        Catch ex As Exception

        End Try

        uLog("DOWNLOAD SPEED: " & FormatNumber(SpeedKBSec, 0, TriState.False, TriState.True, TriState.True) & "KB/Sec in " & Duration2 & " seconds.")
        uLog("=======================================")

        'enable buttons
        EnableButtons(True)

        'kill temp file
        Try
            ' Removes the remote file as well, so repeated tests do not leave data on the share.
            System.IO.File.Delete(DestinationFile)
        Catch ex As Exception

        End Try

        Try
            System.IO.File.Delete(SourceFile)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub EnableButtons(ByVal enabled As Boolean)
        ' When called from the worker thread, this re-invokes itself on the form's thread and
        ' returns.
        If cmdTest.InvokeRequired Then cmdTest.Invoke(New Action(Of Boolean)(AddressOf EnableButtons), enabled) : Exit Sub
        GroupBox2.Enabled = enabled
        cmdTest.Enabled = enabled
    End Sub

    Private Sub uLog(ByVal message As String)

        'user log
        Dim ErrorMessage As String

        Try
            If txtlog.InvokeRequired Then
                ' Re-enters uLog on the form's thread; the worker waits until the text has been
                ' appended.
                txtlog.Invoke(New Action(Of String)(AddressOf uLog), message)
                Exit Sub
            End If
            ' An empty message adds a bare line break, which gives a blank separator line in the
            ' log.
            If message <> "" Then
                ErrorMessage = Now.ToShortTimeString & " > " & message & vbCrLf
            Else
                ErrorMessage = vbCrLf
            End If
            txtlog.Text = txtlog.Text & ErrorMessage
            Try
                txtlog.SelectionStart = Len(txtlog.Text)
                txtlog.ScrollToCaret()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click

        ' Val gives 0 for non-numeric text, so an empty or invalid size is rejected here.
        If Val(txtSize.Text) > 0 Then
            If txtShare.Text <> "" Then

                ' A test starts only when IsWindows returns True for the host; the log is cleared
                ' first so each run starts fresh.
                If IsWindows(MyHost) Then
                    txtlog.Text = ""
                    uLog("=======================================")
                    th = New Threading.Thread(AddressOf TestSend)
                    th.Start()
                Else
                    uLog("Windows was not detected on the remote computer. Possibly a firewall blocking port 443?")
                End If

            Else
                uLog("** Error - Please type a share to connect to on the remote computer.")
            End If
        Else
            uLog("** Error - The size of the data chunk must be at least 1 MB")
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
        Catch ex As Exception

        End Try

        Me.Close()

    End Sub

End Class
