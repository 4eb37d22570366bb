''' <summary>
''' Holds one set of credentials for one computer; UserAuth writes them into a temporary script of
''' net use and cmdkey lines, runs it hidden and then tests whether admin$ can be reached.
''' </summary>
Public Class clsWindowsAuth
    Private UserName As String
    Private Password As String
    Private Computer As String
    Private Status As String
    Private timedOut As Boolean
    Private TimeOut As Integer
    Public Property TimeOutVal() As Integer
        Get
            Return Me.TimeOut
        End Get
        Set(ByVal value As Integer)
            Me.TimeOut = value
        End Set
    End Property
    Public Sub New(ByVal _UserName As String, ByVal _Password As String, ByVal _Computer As String)
        UserName = _UserName
        Password = _Password
        Computer = _Computer
    End Sub

    Private WithEvents TimeoutTimer As Timers.Timer
    Public Function UserAuth() As Boolean
        Dim fFile As String
        Dim tFile As String
        ' Now.Ticks makes each call's script name distinct, so two calls do not overwrite one
        ' another's file.
        tFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\auth" & Now.Ticks & ".cmd"
        timedOut = False
        TimeoutTimer = New Timers.Timer
        ' Any timeout under 8000 ms, including the default zero, is raised to 8 seconds and stored
        ' back, so TimeOutVal reads 8000 afterwards.
        If TimeOut < 8000 Then TimeOut = 8000
        TimeoutTimer.Interval = TimeOut
        ' For a computer IsWindows rejects, nothing runs and the function returns the Boolean
        ' default, False.
        If IsWindows(Computer) Then
            Try
                Dim sr As New IO.StreamWriter(tFile)
                Dim exitCode As Integer
                ' With no user name no script is run, and the result rests only on the share check
                ' below using the current credentials.
                If UserName <> "" Then
                    ' Lowercasing first lets "%HOST%" match as well; "%host%\admin" with Computer
                    ' "PC01" becomes "pc01\admin" with the host inserted as given.
                    UserName = LCase(UserName)
                    UserName = Replace(UserName, "%host%", Computer)
                    Dim hostArg As String = CmdEscape(Computer)
                    Dim userArg As String = ""
                    fFile = "net use \\" & hostArg & "\admin$ /delete"
                    Try
                    Catch ex As Exception
                    End Try
                    fFile = "net use \\" & hostArg & "\admin$"
                    If UserName <> "" Then
                        UserName = Replace(UserName, Chr(34), "")
                        If InStr(UserName, " ") Then
                            UserName = Chr(34) & UserName & Chr(34)
                            ' Inside quotes the interpreter treats carets literally, so only line
                            ' breaks are removed and percent signs doubled.
                            userArg = Replace(Replace(Replace(UserName, vbCr, ""), vbLf, ""), "%", "%%")
                        Else
                            userArg = CmdEscape(UserName)
                        End If
                        fFile = fFile & " /user:" & userArg & " " & CmdEscape(Password)
                    End If
                    sr.WriteLine(fFile)
                    fFile = ""
                    If UserName <> "" Then
                        Dim cmdkey_path As String
                        ' Below major version 6, cmdkey is taken from utils under the directory of
                        ' PushPath; later versions use the one on the search path.
                        If Environment.OSVersion.Version.Major < 6 Then
                            cmdkey_path = System.IO.Path.GetDirectoryName(PushPath) & "\utils\cmdkey.exe"
                        Else
                            cmdkey_path = "cmdkey.exe"
                        End If
                        fFile = cmdkey_path & " /add:" & hostArg & " /user:" & userArg & " /pass:" & CmdEscape(Password)
                    End If
                    sr.WriteLine(fFile)
                    sr.Flush()
                    sr.Close()
                    Dim startInfo As New ProcessStartInfo
                    startInfo.FileName = tFile
                    startInfo.WindowStyle = ProcessWindowStyle.Hidden
                    Dim p As New Process
                    p.StartInfo = startInfo
                    ' The timer starts before the process so the wait below is bounded even when
                    ' the script hangs.
                    TimeoutTimer.Start()
                    p.Start()
                    While Not (p.HasExited Or timedOut)
                        If Not p.HasExited And timedOut Then
                            p.Kill()
                            Try
                                p.Dispose()
                            Catch ex As Exception

                            End Try
                            Try
                                IO.File.Delete(tFile)
                            Catch ex As Exception
                            End Try
                            exitCode = p.ExitCode
                            DW("Timed Out on auth")
                            Return False
                        Else
                        End If
                        ' Keeps the form responsive while polling.
                        Application.DoEvents()
                    End While
                    ' If the loop ends by timeout with the process still running, reading ExitCode
                    ' throws and the outer Catch passes control to the cleanup and share check.
                    exitCode = p.ExitCode
                    DW("Net Use Err: " & exitCode)
                End If
            Catch ex As Exception

            End Try
            ' The script holds the password in plain text, so it is deleted on every path that
            ' reaches here.
            Try
                IO.File.Delete(tFile)
            Catch ex As Exception
            End Try
            Try
                ' Success is judged by reaching the share, not by the exit code of net use.
                If IO.Directory.Exists("\\" & Computer & "\admin$") Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    ' escapes characters that the command interpreter would otherwise act on
    Private Function CmdEscape(ByVal value As String) As String
        If value Is Nothing Then Return value
        value = Replace(value, vbCr, "")
        value = Replace(value, vbLf, "")
        value = Replace(value, "^", "^^")
        value = Replace(value, "&", "^&")
        value = Replace(value, "|", "^|")
        value = Replace(value, "<", "^<")
        value = Replace(value, ">", "^>")
        value = Replace(value, "%", "%%")
        Return value
    End Function

    Public Function Feedback() As String
        Return Status
    End Function

    ''' <summary>
    ''' Runs on a pool thread; stopping the timer makes it fire only once per call.
    ''' </summary>
    Private Sub TimeoutTimer_Elapsed(ByVal sender As Object, _
    ByVal e As System.Timers.ElapsedEventArgs) _
    Handles TimeoutTimer.Elapsed
        TimeoutTimer.Stop()
        timedOut = True
    End Sub
    ''' <summary>
    ''' Setting timedOut also ends a wait loop that is still polling.
    ''' </summary>
    Public Sub dispose()
        Try
            TimeoutTimer.Dispose()
        Catch ex As Exception

        End Try
        timedOut = True
    End Sub
End Class
