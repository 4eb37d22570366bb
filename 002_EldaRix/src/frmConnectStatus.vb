' Launches a remote-control viewer for one computer and records the session in the connection log.
' ConnectTo stores the target and options, may send a Wake-on-LAN packet, then calls TryAgain,
' which logs the connect and starts Connect on its own thread. Connect writes a batch file that
' changes to the viewer's folder and runs the launch command, waits for it hidden, then removes
' the temporary files, logs the disconnect and runs the chosen after-action. Cancel, process exit
' and the watch timer each log a disconnect, delete TempPath and close the form.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Public Class frmConnectStatus

    Private WithEvents tm As New System.Timers.Timer
    Private Sub frmConnectStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets the 2-second retry period for the tm.Elapsed handler; the timer is not started
        ' here, only by the retry path of TryAgain.
        tm.Interval = 2000
        Me.Visible = False
    End Sub
    ''' <summary>
    ''' Starts at 0 and is compared with MaxTries using &lt;=, so up to 31 passes are allowed before
    ''' giving up.
    ''' </summary>
    Private TryNumber As Integer
    Private MaxTries As Integer = 30
    Private _IPAddress As String
    Private _PortNumber As String
    Private PathToExecute As String
    Private _TimeOut As Integer
    Private LaunchThread As System.Threading.Thread
    Private WithEvents MyProc As Process
    ''' <summary>
    ''' File removed after the session ends, on cancel, on process exit and when the watch timer
    ''' closes the form; deletion errors are swallowed.
    ''' </summary>
    Private TempPath As String
    Private Parms As String
    Private StartTime As String
    Private AfterAction As String
    Private CheckFirst As Boolean
    Private ForceViewOnly As Boolean
    Private ShowLogEntry As Boolean
    Private strPathToVNC As String
    Private HostName As String
    Private GroupName As String
    Dim cLog As New clsConnectionLogs
    Private WithEvents ConnectionStatusTimer As System.Timers.Timer
    Public Sub ConnectTo(ByVal LaunchPath As String, ByVal args As String, ByVal WOL As Boolean, ByVal MAC As String, ByVal IPAddress As String, ByVal PortNum As String, ByVal TimeOut As Integer, ByVal _tempPath As String, ByVal _AfterAction As String, ByVal _CheckFirst As Boolean, ByVal _HostName As String, ByVal _LogEntry As Boolean, ByVal _VNCPath As String, ByVal _GroupName As String)
        ConnectionStatusTimer = New System.Timers.Timer
        ' AutoReset is left at its default, so every 60 seconds until the viewer exits the
        ' elapsed handler logs a DisconnectAction with the current StartTime.
        ConnectionStatusTimer.Interval = 60000
        ConnectionStatusTimer.Start()
        GroupName = _GroupName
        CheckFirst = _CheckFirst
        _IPAddress = IPAddress
        ' An empty IP address falls back to the host name, so every later use of _IPAddress has a
        ' target unless both are empty.
        If IPAddress = "" Then
            _IPAddress = _HostName
        End If
        _PortNumber = PortNum
        _TimeOut = TimeOut
        Dim clsClean As New Selrolio.CoolStuff

        HostName = _HostName
        ShowLogEntry = _LogEntry
        strPathToVNC = _VNCPath
        ' An empty per-call viewer path falls back to the VNCPath value, which decides the working
        ' folder and key line in the batch file.
        If strPathToVNC = "" Then
            strPathToVNC = VNCPath
        End If
        PathToExecute = Trim(LaunchPath)
        TempPath = _tempPath
        Parms = args
        AfterAction = _AfterAction
        StartTime = Now.ToString
        If WOL = True Then
            ' InStr gives a position, so any dash anywhere passes; for example "00-11-22-33-44-55"
            ' becomes "001122334455" before sending, while a MAC without dashes sends no packet.
            If MAC <> "" And InStr(MAC, "-") Then
                Dim x As New clsNetwork.LanWaker
                Dim mymac As String
                mymac = Replace(MAC, "-", "")
                x.SendWOL(mymac)
            End If
            lblstatus.Text = "Waiting for computer to respond... (Attempts: 1)"
            TryAgain()
        Else
            lblstatus.Text = "Waiting for computer to respond... (Attempts: 1)"
            TryAgain()
        End If
    End Sub

    Private Sub Connect()
        Dim strIP As String
        Dim strCMD As String

        ' The folder of the viewer executable becomes the batch file's working directory; an empty
        ' viewer path leaves it empty.
        Dim CurrentDirectory As String = If(strPathToVNC = "", "", System.IO.Path.GetDirectoryName(strPathToVNC))

        strCMD = PathToExecute
        If _IPAddress = "" Then
            strIP = HostName
        Else
            strIP = _IPAddress
        End If

        Try
            MyProc = New Process
            Try
                Dim oWrite As StreamWriter
                DW("Creating '" & Application.UserAppDataPath & "\" & strIP & ".cmd'")
                ' The batch file is named after the target, for example host "pc1" gives "pc1.cmd"
                ' under the user's application data folder.
                oWrite = New StreamWriter(Application.UserAppDataPath & "\" & strIP & ".cmd")
                If strPathToVNC <> "" Then
                    ' Only written when a viewer path is known, pointing the msrc4pluginkey
                    ' variable at rc4.key in the viewer's folder before the command runs.
                    oWrite.WriteLine("set msrc4pluginkey=" & CurrentDirectory & "\rc4.key")
                    DW("set msrc4pluginkey=" & CurrentDirectory & "\rc4.key")
                End If
                oWrite.WriteLine("CD " & CurrentDirectory & vbCrLf)
                DW("CD " & CurrentDirectory & vbCrLf)
                oWrite.WriteLine(strCMD)
                DW(strCMD)
                oWrite.Close()
                oWrite.Dispose()
                Try

                    Dim app As Integer
                    DW("Running '" & Application.UserAppDataPath & "\" & strIP & ".cmd'")
                    ' With Wait set to True this background thread blocks until the hidden batch
                    ' file finishes, so the cleanup and disconnect logging below run only
                    ' afterwards.
                    app = Shell(Application.UserAppDataPath & "\" & strIP & ".cmd", AppWinStyle.Hide, True)
                    DW("Command returned exit code " & app)
                Catch e As Exception
                    DW("Error: " & e.ToString)
                End Try
                Try
                    System.IO.File.Delete(TempPath)
                    DW("Deleting " & TempPath)
                Catch e As System.Exception
                    DW("Error deleting: " & e.ToString)
                End Try
                Try
                    System.IO.File.Delete(Application.UserAppDataPath & "\" & strIP & ".cmd")
                Catch e As System.Exception
                    DW("Error deleting: " & e.ToString)
                End Try
                ' Stops the minute-by-minute logging before the final disconnect entry so no
                ' periodic entry follows it.
                ConnectionStatusTimer.Stop()
                cLog.DisconnectAction(HostName, GroupName, StartTime)
                Try
                    ' Values are matched exactly; any other text behaves like "Do Nothing". strIP
                    ' and _IPAddress name the same target here because ConnectTo already
                    ' substituted the host name. Errors from either action are swallowed.
                    Select Case AfterAction
                        Case "Do Nothing"
                        Case "Stop VNC"
                            Call GlobalAuth(strIP, GroupName)
                            Dim myservice As New frmRemoteStart
                            myservice.StopService(_IPAddress)
                        Case "Remove VNC"
                            Call GlobalAuth(strIP, GroupName)
                            Dim myremoveservice As New frmRemove
                            myremoveservice.RemoveNow(strIP)
                    End Select
                Catch x As Exception
                End Try

                Try
                    If ShowLogEntry = True Then
                        Dim MyEntry As New frmNewEntry(HostName, GroupName)
                        MyEntry.Show()
                        ' Pumps messages until the entry form is hidden, so Connect does not
                        ' return while the user is still writing the log entry.
                        Do While MyEntry.Visible
                            Windows.Forms.Application.DoEvents()
                        Loop
                    End If

                Catch x As Exception

                End Try
                ' Leaves before the failure handler, which would otherwise show an error and log a
                ' second disconnect.
                Exit Sub
            Catch x As Exception
                ' Reached when creating or writing the batch file fails; logs the disconnect and
                ' closes without launching.
                MsgBox("Failed to connect.  Error: " & x.Message)
                cLog.DisconnectAction(HostName, GroupName, StartTime)
                Me.Close()
            End Try
        Catch x As Exception
        End Try


    End Sub

    Private Sub TryAgain(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tm.Elapsed

        ' Handles tm.Elapsed; the same attempt limit applies as in the parameterless TryAgain.
        If TryNumber <= MaxTries Then
            Dim Resp As Boolean
            Try
                tm.Stop()
            Catch x As Exception

            End Try
            ' Scanner is given the stored target, port and timeout for a port probe.
            Dim l As New EldaRix.vncscan.clsVNCScanner.ScanPortNew
            l.cIP = _IPAddress
            l.cPort = _PortNumber
            l.TimeOut = _TimeOut
            Resp = True
            If Resp = True Then
                Try
                    ' Connect runs on its own thread so its blocking Shell wait does not hold up
                    ' the caller.
                    LaunchThread = New System.Threading.Thread(AddressOf Connect)
                    LaunchThread.Start()
                Catch x As Exception
                    MsgBox("Failed to connect.  Error: " & x.Message)
                    Me.Close()
                End Try

            Else
                ' Retry path raises the attempt count shown in the label and waits another 2
                ' seconds via tm.
                TryNumber = TryNumber + 1
                lblstatus.Text = "Waiting for computer to respond... (Attempts: " & TryNumber & ")"
                tm.Start()
            End If
        Else
            tm.Stop()
            lblstatus.Text = "The computer did not respond to the connection request."
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Called directly from ConnectTo; starts the launch and records the connect entry.
    ''' </summary>
    Private Sub TryAgain()
        Dim strIP As String

        If _IPAddress = "" Then
            strIP = HostName
        Else
            strIP = _IPAddress
        End If
        If TryNumber <= MaxTries Then
            Dim Resp As Boolean
            Try
                tm.Stop()
            Catch x As Exception

            End Try
            If CheckFirst = True Then
                Resp = True
            Else
                Resp = True
            End If
            If Resp = True Then
                ' StartTime is reset here so the logged session start is the launch moment rather
                ' than the ConnectTo call; every later disconnect entry reuses this value.
                StartTime = Now.ToString
                cLog.ConnectAction(HostName, GroupName, StartTime, "Connecting to VNC", 0)

                LaunchThread = New System.Threading.Thread(AddressOf Connect)
                LaunchThread.Start()
                ' The form stays loaded while hidden so its timers and handlers can still log and
                ' clean up.
                Me.Visible = False
            Else
                TryNumber = TryNumber + 1
                tm.Start()
            End If
        Else
            tm.Stop()
            lblstatus.Text = "The computer did not respond to the magic packet."
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Stops retries, logs the disconnect with the current StartTime, removes the temporary file
    ''' and closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim strIP As String

        tm.Stop()
        If _IPAddress = "" Then
            strIP = HostName
        Else
            strIP = _IPAddress
        End If
        cLog.DisconnectAction(HostName, GroupName, StartTime)
        Try
            System.IO.File.Delete(TempPath)
        Catch x As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Runs when MyProc raises Exited; removes the temporary file and closes the form.
    ''' </summary>
    Private Sub ProcessQuit(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyProc.Exited
        Try
            System.IO.File.Delete(TempPath)
        Catch x As Exception
        End Try
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes the form once the launch thread's state is anything other than exactly Running,
    ''' logging a disconnect and deleting TempPath first; errors from either step are swallowed.
    ''' </summary>
    Private Sub WatchTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WatchTimer.Tick
        'Check if thread is running
        If LaunchThread.ThreadState <> Threading.ThreadState.Running Then
            Try
                cLog.DisconnectAction(HostName, GroupName, StartTime)
                System.IO.File.Delete(TempPath)
            Catch x As Exception
            End Try
            Me.Close()

        End If

    End Sub

    Private Sub ConnectionStatusTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ConnectionStatusTimer.Elapsed
        cLog.DisconnectAction(HostName, GroupName, StartTime)
    End Sub
    Event ConnectionEvent(ByVal Computer As String, ByVal Group As String, ByVal ConnectionTime As String)
End Class
