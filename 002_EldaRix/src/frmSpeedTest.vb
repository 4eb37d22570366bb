' Measures network file throughput to a Windows share. A worker thread writes a test file of
' fixed-size text lines to \\host\share and then reads it back, while a 10 ms timer on the
' window's thread turns the running KB count and elapsed ticks into speed labels. The Start/Stop
' button's text doubles as the run state: it either starts the worker or sets Abort, which both
' loops check before each chunk. Worker and timer share Transferred, Start and Stat, and Stat
' chooses which pair of labels the timer fills. TestWrite passes to TestRead once the host check
' passes, whether or not the write worked, and the read phase restores the controls.
Imports System.Threading
Imports System.IO
Imports System.Environment
Public Class frmSpeedTest

    Private MyHost As String
    Private MyUserName, MyPassword As String
    ''' <summary>
    ''' Inside TestWrite this field is hidden by the Using block's own local writer of the same
    ''' name.
    ''' </summary>
    Private WithEvents sw As StreamWriter
    Private TotalSize As String
    Private Transferred As Integer 'Amount transferred in KB
    Private Start As Double 'Start ticks
    Private Count As Integer = 1024 'Number of units to transfer
    ''' <summary>
    ''' Zero, the default, means idle or finished. The timer uses it to stop itself.
    ''' </summary>
    Private Stat As Integer 'Read = 2, write = 1
    ''' <summary>
    ''' Set on the window's thread and read by the worker before each chunk, so a stop takes effect
    ''' after the current chunk.
    ''' </summary>
    Private Abort As Boolean = False 'Aborted or not
    Private WithEvents Updater As New Timers.Timer(10) 'GUI Update timer

    'Constructor
    Public Sub New(ByVal HostName As String)

        MyHost = HostName

        ' The test runs on a worker thread and hands its control changes to the window's thread,
        ' where the timer raises Elapsed too.
        CheckForIllegalCrossThreadCalls = False

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Elapsed is marshalled onto the form's thread, so the handler can set label text
        ' directly.
        Updater.SynchronizingObject = Me

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmSpeedTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An unset user name is Nothing, which VB treats as equal to an empty string, so
        ' authentication runs only once a name has been set.
        If MyUserName <> "" Then
            MyAuth()
        End If

        ' 1024 matches Count, so one progress step equals one chunk in both phases.
        ProgressBar1.Maximum = 1024
        ProgressBar1.Value = 0
        Label2.Text = " on \\" & MyHost
        Me.Text = "Selrolio Lan Speed Tester - " & MyHost

    End Sub

    Private Sub MyAuth()

        AuthUser(MyUserName, MyPassword, MyHost)

    End Sub

    Private Sub TestWrite()

        If IsWindows(MyHost) = True Then

            Try
                ' Invoke throws if the window is already gone, and the empty Catch lets the worker
                ' carry on.
                Me.Invoke(New MethodInvoker(Sub()
                    ProgressBar1.Value = ProgressBar1.Minimum
                    Transferred = 0
                    Stat = 1
                    cmdTest.Text = "Stop"
                    lblError.Visible = False
                End Sub))
            Catch ex As Exception
            End Try

            Dim MyFile, MyPath As String
            ' For example, host PC1 and share Temp give \\PC1\Temp\speed.tmp.
            MyPath = "\\" & MyHost & "\" & txtShare.Text
            MyFile = MyPath & "\speed.tmp"
            Try

                If Directory.Exists(MyPath) Then

                    Try
                        ' Clearing the old file matters because the writer opens in append mode.
                        ' If the delete fails, new chunks are added after the old content.
                        File.Delete(MyFile)
                    Catch ex As Exception

                    End Try

                    Using sw As New StreamWriter(MyFile, True)

                    Updater.Start()

                    ' Val returns 0 for non-numeric text. An entry of 1 gives 1024 bytes per
                    ' chunk, or 1 MB over 1024 chunks.
                    Dim Size As Integer = 1024 * Val(txtSize.Text) 'In bytes (Kilobytes * 1024 = Bytes)
                    ' The trailing CR LF makes each chunk one line, so the read phase can count
                    ' chunks with ReadLine.
                    Dim Chunk As String = New String("x", Size) & Chr(13) & Chr(10) 'Unit of data transfer (Full size of file? **Test with mirrored drives As well.)
                    ' CLng makes the product use Long arithmetic rather than Integer.
                    TotalSize = CLng(Size) * Count
                    Start = Environment.TickCount

                    For X As Integer = 1 To Count
                        If Abort = True Then
                            Exit For
                        Else
                            sw.Write(Chunk)
                            ' Counts only the payload in KB, not the two line-break characters.
                            ' One KB per chunk when the size is 1.
                            Transferred += Size / 1024
                            Try
                                Me.Invoke(New MethodInvoker(Sub() ProgressBar1.Value = X))
                            Catch ex As Exception
                            End Try
                        End If
                    Next

                    sw.Flush()
                    End Using


                Else
                    MsgBox("Could not connect to " & MyPath)
                End If

            Catch ex As Exception
                MsgBox("Could not write to " & MyFile)
            End Try

            Updater.Stop()
            ' After an abort, Abort is still True, so the read loop exits before its first line.
            TestRead()

        Else
            ' The read phase, which normally restores the button and settings group, is skipped
            ' here, so they are restored directly.
            MsgBox("Windows was not detected on the remote computer. Could be a firewall in the way of TCP Port 443?")
            Try
                Me.Invoke(New MethodInvoker(Sub()
                    cmdTest.Text = "Start"
                    GroupBox2.Enabled = True
                End Sub))
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Function StrToByteArray(ByVal str As String) As Byte()
        ' ASCII gives one byte per character, and characters outside ASCII become question marks.
        Dim encoding As New System.Text.ASCIIEncoding()
        Return encoding.GetBytes(str)
    End Function

    Private Sub TestRead()

        Try
            Me.Invoke(New MethodInvoker(Sub() ProgressBar1.Value = ProgressBar1.Minimum))
        Catch ex As Exception
        End Try
        Stat = 2
        Transferred = 0
        Dim MyFile, MyPath As String
        MyPath = "\\" & MyHost & "\" & txtShare.Text
        MyFile = MyPath & "\speed.tmp"
        Try

            If File.Exists(MyFile) Then

                ' True lets the reader detect the encoding from a byte order mark.
                Using sr As New StreamReader(MyFile, True)
                ' Read from the text box again, so each line is counted as one chunk of the
                ' current size.
                Dim Size As Integer = 1024 * Val(txtSize.Text) 'In bytes (Kilobytes * 1024 = Bytes)
                Dim Chunk As String
                Start = Environment.TickCount
                Dim X As Integer = 0
                Updater.Start()
                Do While Not sr.EndOfStream
                    If Abort = True Then
                        Exit Do
                    Else
                        Chunk = sr.ReadLine
                        Transferred += Size / 1024
                        Try
                            ' One step per line, so a file of 1024 lines fills the bar.
                            Me.Invoke(New MethodInvoker(Sub() ProgressBar1.Value += 1))
                        Catch ex As Exception
                        End Try
                    End If

                Loop

                End Using

            Else
                MsgBox("** The remote file doesn't exist or access is denied.")
            End If

        Catch ex As Exception
            MsgBox("Could not read from " & MyFile)
        End Try

        ' Tells the timer to draw the final download figures and then stop.
        Stat = 0
        Try
            Me.Invoke(New MethodInvoker(Sub()
                cmdTest.Text = "Start"
                GroupBox2.Enabled = True
            End Sub))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Updater_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Updater.Elapsed

        If Stat = 1 Then
            Try
                Dim Ticks As Double = Environment.TickCount
                ' The shown time is rounded to whole seconds, but the speed uses the exact elapsed
                ' time. At 0 s the divisor is 0, the Long conversion overflows, and the speed
                ' shows 0.
                Dim Elapsed As Double = Math.Floor(Ticks - Start) / 1000
                Dim sElapsed As Double = Math.Round(Elapsed, 0)

                Dim BytesSec As Long = 0
                Try
                    ' KB divided by seconds, for example 512 KB after 2 s gives 256 KB/Sec.
                    BytesSec = Transferred / Elapsed
                    BytesSec = Convert.ToInt64(Math.Round(BytesSec, 2))
                Catch ex As Exception
                End Try
                ' Zero decimals with digit grouping, so 2048 shows as 2,048 in cultures that use
                ' commas.
                lblSent.Text = "Transferred: " & FormatNumber(Transferred, 0, TriState.False, TriState.True, TriState.True) & "KB (" & sElapsed & " seconds)"
                lblSpeed.Text = "Speed: " & FormatNumber(BytesSec, 0, TriState.False, TriState.True, TriState.True) & "KB/Sec"
            Catch ex As Exception
            End Try
        Else
            ' Stat 2 and Stat 0 both land here, so the last tick after the read ends still
            ' refreshes the download labels.
            Try
                Dim Ticks As Double = Environment.TickCount
                Dim Elapsed As Double = Math.Floor(Ticks - Start) / 1000
                Dim sElapsed As Double = Math.Round(Elapsed, 0)

                Dim BytesSec As Long = 0
                Try
                    BytesSec = Transferred / Elapsed
                    BytesSec = Convert.ToInt64(Math.Round(BytesSec, 2))
                Catch ex As Exception
                End Try
                lblReceved.Text = "Downloaded: " & FormatNumber(Transferred, 0, TriState.False, TriState.True, TriState.True) & "KB (" & sElapsed & " seconds)"
                lblSpeed2.Text = "Speed: " & FormatNumber(BytesSec, 0, TriState.False, TriState.True, TriState.True) & "KB/Sec"
            Catch ex As Exception
            End Try
            ' The timer keeps running through the whole read and stops only after drawing the
            ' finished result.
            If Stat = 0 Then
                Updater.Stop()
            End If
        End If

    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click

        If cmdTest.Text = "Start" Then
            ' Val returns 0 for empty or non-numeric text, so such entries are rejected here.
            If Val(txtSize.Text) > 0 Then
                If txtShare.Text <> "" Then
                    Abort = False
                    ProgressBar1.Maximum = 1024
                    ProgressBar1.Value = 0
                    GroupBox2.Enabled = False
                    cmdTest.Text = "Stop"
                    ' The transfer runs off the window's thread so the form stays responsive and
                    ' the Stop click can set Abort.
                    Dim TestSpeed As New System.Threading.Thread(AddressOf TestWrite)
                    TestSpeed.Start()
                Else
                    MsgBox("Please enter a share to connect to on the remote computer.")
                End If
            Else
                MsgBox("The test data chunk must be at least 1 Megabyte.")
            End If
        Else
            Abort = True
        End If

    End Sub

    Private Sub lblError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblError.Click

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' The worker sees Abort at its next check. Its later Invoke calls on the closed form throw
        ' and are caught.
        Abort = True
        Me.Close()

    End Sub

End Class
