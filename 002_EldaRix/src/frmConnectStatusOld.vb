Imports System.IO

''' <summary>
''' Form that stays hidden while it writes a command script for a connection, runs that script on a
''' worker thread, and when the script ends logs the disconnect, performs the chosen after-action
''' and closes itself.
''' </summary>
Public Class frmConnectStatusOld
    ''' <summary>
    ''' Retry timer whose Elapsed event is handled by the TryAgain(sender, e) overload. Its 2000 ms
    ''' interval is set in the Load handler.
    ''' </summary>
    Private WithEvents tm As New Timers.Timer
    Dim TryNumber As Integer
    ''' <summary>
    ''' TryNumber starts at 0 and both TryAgain overloads test it with &lt;=, so tries numbered 0
    ''' through 30 pass the check, which makes 31 in all.
    ''' </summary>
    Dim MaxTries As Integer = 30
    Dim _IPAddress As String
    Dim _PortNumber As String
    Dim PathToExecute As String
    Dim _TimeOut As Integer
    Dim LaunchThread As System.Threading.Thread
    ''' <summary>
    ''' Exited events from this process go to ProcessQuit, which deletes TempPath and closes the
    ''' form.
    ''' </summary>
    Private WithEvents MyProc As Process
    Dim TempPath As String
    Dim Parms As String
    Dim StartTime As String
    Dim AfterAction As String
    Dim CheckFirst As Boolean
    Dim ForceViewOnly As Boolean
    Dim ShowLogEntry As Boolean
    Dim vPath As String
    Dim HostName As String
    Dim GroupName As String
    Dim cLog As New clsConnectionLogs
    ''' <summary>
    ''' Created anew on each full ConnectTo call with a 60000 ms interval. Each time it elapses, the
    ''' disconnect is logged again, until Connect stops it once the script has ended.
    ''' </summary>
    Private WithEvents ConnectionStatusTimer As Timers.Timer
    Public Event ConnectionEvent(ByVal Computer As String, ByVal Group As String, ByVal ConnectionTime As String)
    Private Sub frmConnectStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tm.Interval = 2000
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Copies every argument into the fields that TryAgain and Connect read later, starts the
    ''' status timer, and sends a wake-on-LAN packet if requested. It then calls TryAgain, which
    ''' starts Connect on LaunchThread.
    ''' </summary>
    Public Sub ConnectTo(ByVal LaunchPath As String, ByVal args As String, ByVal WOL As Boolean, ByVal MAC As String, ByVal IPAddress As String, ByVal PortNum As String, ByVal TimeOut As Integer, ByVal _tempPath As String, ByVal _AfterAction As String, ByVal _CheckFirst As Boolean, ByVal _HostName As String, ByVal _LogEntry As Boolean, ByVal _VNCPath As String, ByVal _GroupName As String)
        Dim cLog As New clsConnectionLogs
        ConnectionStatusTimer = New Timers.Timer
        ConnectionStatusTimer.Interval = 60000

        ConnectionStatusTimer.Start()
        GroupName = _GroupName
        CheckFirst = _CheckFirst
        _IPAddress = IPAddress
        ' An empty IP falls back to the host name, so _IPAddress always holds the target used by
        ' the scanner, StopService and the script name.
        If IPAddress = "" Then _IPAddress = _HostName
        _PortNumber = PortNum
        _TimeOut = TimeOut
        Dim cS As New Selrolio.CoolStuff
        HostName = _HostName
        ShowLogEntry = _LogEntry
        vPath = _VNCPath
        If vPath = "" Then vPath = VNCPath
        PathToExecute = Trim(LaunchPath)
        TempPath = _tempPath
        Parms = args
        AfterAction = _AfterAction

        ' This value is replaced again in TryAgain before the first log call, so the log entries
        ' use that later time.
        Me.StartTime = Now.ToString
        DW(_IPAddress & " START CONNECT" & "|" & StartTime & "|" & Environment.UserName & "|VNC")
        If WOL Then
            Dim myw As New clsNetwork.LanWaker
            ' InStr returns 0 when there is no hyphen, which converts to False. For
            ' "00-11-22-33-44-55", the hyphens are stripped to give "001122334455" before sending.
            ' A MAC without hyphens sends nothing.
            If ((MAC <> "") And InStr(MAC, "-")) Then
                clsNetwork.LanWaker.SendWOL(Replace(MAC, "-", ""))
            End If

            ' Both branches set the same status text and call TryAgain. WOL only adds the packet
            ' send.
            Me.lblstatus.Text = "Waiting for computer to respond... (Attempts: 1)"
            TryAgain()
        Else
            Me.lblstatus.Text = "Waiting for computer to respond... (Attempts: 1)"
            TryAgain()
        End If
    End Sub

    ''' <summary>
    ''' Reads the target host from the "connection"/"host" key of the settings file and falls back
    ''' to the HostName field. It relies on vPath and HostName already holding values from an
    ''' earlier full ConnectTo call.
    ''' </summary>
    Public Sub ConnectTo(ByVal LaunchPath As String, ByVal args As String, ByVal _tempPath As String)
        Dim hn As String
        _IPAddress = INIRead(_tempPath, "connection", "host", "")
        If _IPAddress = "" Then hn = HostName Else hn = _IPAddress
        Dim CmdFile As String = RootDrive & "temp\" & ScriptFileName(hn) & ".cmd"
        Dim sw As New System.IO.StreamWriter(CmdFile)
        ' Writes the drive root of vPath, then a CD to its folder, so the launch line runs from
        ' the VNC folder. Each vbCrLf adds a blank line.
        sw.WriteLine(Path.GetPathRoot(vPath) & vbCrLf)
        sw.WriteLine("CD " & Path.GetDirectoryName(vPath) & vbCrLf)

        sw.WriteLine(LaunchPath & " " & args)
        ' The script's last two lines delete the settings file and then the script itself.
        sw.WriteLine("del """ & _tempPath & """")
        sw.WriteLine("del """ & CmdFile & """")
        sw.Close()
        ' Shell without Wait returns at once, so the form closes while the hidden script is still
        ' running.
        Shell("""" & CmdFile & """", AppWinStyle.Hide)
        Me.Close()
    End Sub

    Friend Shared Function ScriptFileName(ByVal hn As String) As String
        If hn Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In hn
            If Char.IsLetterOrDigit(c) OrElse c = "."c OrElse c = "-"c OrElse c = "_"c Then
                sb.Append(c)
            Else
                sb.Append("_"c)
            End If
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Runs on LaunchThread. It writes a script to the user's application data folder, then runs it
    ''' hidden and waits. Every later step therefore happens only after the script's process has
    ''' ended.
    ''' </summary>
    Private Sub Connect()
        Dim hn As String
        If _IPAddress = "" Then hn = HostName Else hn = _IPAddress
        Try
            MyProc = New Process

            Dim BatFile As String = Application.UserAppDataPath & "\" & ScriptFileName(hn) & ".cmd"
            Try
                DW("Creating " & BatFile)
                Dim s As New IO.StreamWriter(BatFile)
                ' Only when vPath is set, the rc4.key path in the VNC folder is exported as
                ' msrc4pluginkey so the launched program inherits it within the script's session.
                If vPath <> "" Then s.WriteLine("set msrc4pluginkey=" & Path.GetDirectoryName(vPath) & "\rc4.key")
                s.WriteLine("CD " & Path.GetDirectoryName(vPath) & vbCrLf)
                s.WriteLine(PathToExecute & " " & Parms)
                s.Close()
                DW("Finished writing " & BatFile)
                Try
                    DW("Launching " & BatFile)

                    ' Wait=True blocks this worker thread until the script exits. A launch failure
                    ' is caught and logged, and the cleanup below still runs.
                    Dim ReturnValue As Integer = Shell("""" & BatFile & """", AppWinStyle.Hide, True)
                Catch ex As Exception
                    DW("Error launching - " & ex.ToString)
                End Try
                ' Each delete has its own Try, so a failed delete does not skip the remaining
                ' cleanup, the logging or the after-action.
                Try
                    File.Delete(TempPath)
                Catch ex As Exception
                    DW("Error deleting " & TempPath & " - " & ex.ToString)
                End Try
                Try
                    File.Delete(BatFile)
                Catch ex As Exception
                    DW("Deleting " & BatFile & " " & ex.ToString)
                End Try

                ConnectionStatusTimer.Stop()
                cLog.DisconnectAction(HostName, GroupName, StartTime)
                Try
                    ' Matching is exact. Any unlisted value behaves like "Do Nothing". Errors are
                    ' swallowed so that the log entry form and the close still happen.
                    Select Case AfterAction
                        Case "Do Nothing"
                        Case "Stop VNC"
                            GlobalAuth(hn, GroupName)
                            Dim rs As New frmRemoteStart
                            rs.StopService(_IPAddress)
                        Case "Remove VNC"
                            GlobalAuth(hn, GroupName)
                            Dim rs As New frmRemove
                            rs.RemoveNow(hn)
                    End Select
                Catch ex As Exception

                End Try

                Try
                    If ShowLogEntry Then
                        Dim frm As New frmNewEntry(HostName, GroupName)
                        frm.Show()
                        ' Pumps messages until the entry form is hidden, so the close below waits
                        ' for the user to finish the entry.
                        While frm.Visible = True
                            System.Windows.Forms.Application.DoEvents()
                        End While
                    End If
                Catch ex As Exception

                End Try
                ' Close has to run on the form's UI thread. BeginInvoke queues it there once a
                ' handle exists, because this code runs on the worker thread.
                If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close)) Else Me.Close()
            Catch ex As Exception
                ' Reached when writing the script fails. It still logs the disconnect and closes.
                MsgBox("Failed to connect.  Error: " & ex.Message)
                cLog.DisconnectAction(HostName, GroupName, StartTime)
                If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close)) Else Me.Close()
            End Try
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Timer-driven retry. It stops tm, builds a port scanner for the stored address, port and
    ''' timeout, and starts Connect on a new thread. Otherwise it counts the try and restarts tm
    ''' until MaxTries is passed.
    ''' </summary>
    Private Sub TryAgain(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tm.Elapsed
        If TryNumber <= MaxTries Then
            Try
                tm.Stop()
            Catch ex As Exception

            End Try

            Dim wS As New vncscan.clsVNCScanner.ScanPortNew
            wS.cIP = _IPAddress
            ' CInt throws on an empty or non-numeric port string before any thread is started.
            wS.cPort = CInt(_PortNumber)
            wS.TimeOut = _TimeOut
            Dim wR As Boolean = True
            If wR Then
                Try
                    LaunchThread = New System.Threading.Thread(AddressOf Me.Connect)
                    LaunchThread.Start()
                Catch ex As Exception
                    MsgBox("Failed to connect.  Error: " & ex.Message)
                    Me.Close()
                End Try
            Else
                TryNumber += 1
                Me.lblstatus.Text = "Waiting for computer to respond... (Attempts: " & TryNumber & ")"
                tm.Start()
            End If
        Else
            tm.Stop()
            Me.lblstatus.Text = "The computer did not respond to the connection request."
        End If
    End Sub
    ''' <summary>
    ''' The first call comes from ConnectTo with TryNumber at 0, so the check passes. It logs a
    ''' "Connecting to VNC" action, starts Connect on LaunchThread and hides the form.
    ''' </summary>
    Private Sub TryAgain()
        Dim hn As String
        If _IPAddress = "" Then hn = HostName Else hn = _IPAddress
        If TryNumber <= MaxTries Then
            Try
                tm.Stop()
            Catch ex As Exception

            End Try
            Dim wR As Boolean
            If CheckFirst Then
                wR = True
            Else
                wR = True
            End If
            If wR Then
                Me.StartTime = Now.ToString
                cLog.ConnectAction(HostName, GroupName, StartTime, "Connecting to VNC", 0)
                DW("START CONNECT" & "|" & StartTime & "|" & Environment.UserName & "|VNC")
                LaunchThread = New System.Threading.Thread(AddressOf Me.Connect)
                LaunchThread.Start()
                Me.Visible = False

            Else
                TryNumber += 1
                tm.Start()
            End If
        Else
            tm.Stop()
            Me.lblstatus.Text = "The computer did not respond to the magic packet."
        End If
    End Sub

    ''' <summary>
    ''' Stops the retry timer, logs the disconnect, deletes the settings file while ignoring errors,
    ''' and closes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        tm.Stop()
        Dim hn As String
        If _IPAddress = "" Then hn = HostName Else hn = _IPAddress
        cLog.DisconnectAction(HostName, GroupName, StartTime)
        Try
            File.Delete(TempPath)
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub
    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter
    End Sub
    Private Sub ProcessQuit(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyProc.Exited
        Try
            File.Delete(TempPath)
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the form once LaunchThread is in any state other than Running. LaunchThread must be
    ''' assigned before this timer ticks.
    ''' </summary>
    Private Sub WatchTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WatchTimer.Tick
        If LaunchThread.ThreadState <> Threading.ThreadState.Running Then
            Try
                cLog.DisconnectAction(HostName, GroupName, StartTime)
                File.Delete(TempPath)
            Catch ex As Exception

            End Try
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Repeats the disconnect log every 60 seconds with the same host, group and StartTime.
    ''' </summary>
    Private Sub ConnectionStatusTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ConnectionStatusTimer.Elapsed
        cLog.DisconnectAction(HostName, GroupName, StartTime)
    End Sub
End Class
