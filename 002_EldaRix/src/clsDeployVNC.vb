Imports System.IO
Imports System.Threading

''' <summary>
''' Deploys a VNC profile to a list of computers, one at a time, by running the push script
''' (PushPath) for each on a background thread. The script's output comes back line by line
''' through ScriptText, and SendText types into it. Events are raised on the thread that called
''' Deploy when it has a message loop.
''' </summary>
Public Class clsDeployVNC
    Private Computers As New ArrayList
    Private Profile As String = ""
    Private UserName As String = ""
    Private Password As String = ""
    Private Worker As Thread
    Private Script As Process
    Private ScriptLock As New Object
    Private Cancelled As Boolean
    Private Context As SynchronizationContext

    Public Event StartWait()
    Public Event EndWait()
    ''' <summary>Raised once after the last computer, or after KillScript.</summary>
    Public Event Finished(ByVal Profile As String)
    ''' <summary>One line written by the running script.</summary>
    Public Event ScriptText(ByVal text As String)
    Public Event StatusText(ByVal text As String)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Starts deploying the profile ProfileName (folder PS.ProfilePath\ProfileName) to each
    ''' computer name or address in HostList, logging on as User when one is given. Returns at
    ''' once.
    ''' </summary>
    Public Sub Deploy(ByVal HostList As ArrayList, ByVal ProfileName As String, ByVal User As String, ByVal UserPassword As String)
        Computers = New ArrayList(HostList)
        Profile = ProfileName
        UserName = User
        Password = UserPassword
        Cancelled = False
        Context = SynchronizationContext.Current
        Worker = New Thread(AddressOf Run)
        Worker.IsBackground = True
        Worker.Name = "DeployVNC"
        Worker.Start()
    End Sub

    ''' <summary>
    ''' Ends the running script and skips the computers not done yet.
    ''' </summary>
    Public Sub KillScript()
        Cancelled = True
        SyncLock ScriptLock
            Try
                If Script IsNot Nothing AndAlso Not Script.HasExited Then Script.Kill()
            Catch ex As Exception
                DW("Stopping the push script - " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Types one character into the running script; Enter is sent as a line end.
    ''' </summary>
    Public Sub SendText(ByVal c As Char)
        SyncLock ScriptLock
            Try
                If Script IsNot Nothing AndAlso Not Script.HasExited Then
                    If c = ControlChars.Cr Or c = ControlChars.Lf Then
                        Script.StandardInput.WriteLine()
                    Else
                        Script.StandardInput.Write(c)
                    End If
                    Script.StandardInput.Flush()
                End If
            Catch ex As Exception
                DW("Sending to the push script - " & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Sub Run()
        Post(Sub() RaiseEvent StartWait())
        Try
            Dim pushScript As String = PushPath
            If Not File.Exists(pushScript) Then
                Report("Push script not found: " & pushScript)
            Else
                Dim pushDir As String = Path.GetDirectoryName(pushScript)
                RemoteCommand.CopyProfile(PS.ProfilePath & "\" & Profile, pushDir & "\common")
                For Each host As Object In Computers
                    If Cancelled Then Exit For
                    Dim h As String = CStr(host)
                    If h = "" Then Continue For
                    DeployTo(h, pushScript, pushDir)
                Next
            End If
        Catch ex As Exception
            DW("Deploy - " & ex.ToString)
            Report("Deployment failed: " & ex.Message)
        Finally
            Post(Sub() RaiseEvent EndWait())
            Post(Sub() RaiseEvent Finished(Profile))
        End Try
    End Sub

    Private Sub DeployTo(ByVal Host As String, ByVal PushScript As String, ByVal PushDir As String)
        Report("Deploying VNC to " & Host)
        Dim batFile As String = PushDir & "\deploy_" & frmConnectStatusOld.ScriptFileName(Host) & ".cmd"
        Try
            Dim sw As New StreamWriter(batFile, False)
            sw.WriteLine(Path.GetPathRoot(PushDir).TrimEnd("\"c))
            sw.WriteLine("cd """ & PushDir & """")
            If UserName <> "" Then sw.WriteLine("net use \\" & Host & "\ipc$ " & frmRemove.EscapeForBatch(Password) & " /user:" & frmRemove.EscapeForBatch(UserName))
            sw.WriteLine("call """ & PushScript & """ " & frmRemove.EscapeForBatch(Host))
            If UserName <> "" Then sw.WriteLine("net use \\" & Host & "\ipc$ /delete /y")
            sw.Close()

            Dim psi As New ProcessStartInfo("cmd.exe", "/c """ & batFile & """")
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            psi.WorkingDirectory = PushDir
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            psi.RedirectStandardInput = True
            Dim p As New Process
            p.StartInfo = psi
            AddHandler p.OutputDataReceived, AddressOf ScriptOutput
            AddHandler p.ErrorDataReceived, AddressOf ScriptOutput
            SyncLock ScriptLock
                p.Start()
                Script = p
            End SyncLock
            p.BeginOutputReadLine()
            p.BeginErrorReadLine()
            p.WaitForExit()
            Dim code As Integer = p.ExitCode
            SyncLock ScriptLock
                Script = Nothing
            End SyncLock
            p.Close()
            If Cancelled Then
                Report("Deployment to " & Host & " stopped")
            Else
                Report("Deployment to " & Host & " ended (exit code " & code & ")")
            End If
        Catch ex As Exception
            DW("Deploy to " & Host & " - " & ex.ToString)
            Report("Could not run the push script for " & Host & ": " & ex.Message)
        Finally
            Try
                If File.Exists(batFile) Then File.Delete(batFile)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub ScriptOutput(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        If e.Data Is Nothing Then Exit Sub
        Dim line As String = e.Data
        Post(Sub() RaiseEvent ScriptText(line))
    End Sub

    ''' <summary>
    ''' A line about the run itself: shown in the status bar and, among the script's own lines, in
    ''' the output.
    ''' </summary>
    Private Sub Report(ByVal text As String)
        Post(Sub()
                 RaiseEvent StatusText(text)
                 RaiseEvent ScriptText(text)
             End Sub)
    End Sub

    Private Sub Post(ByVal action As Action)
        If Context IsNot Nothing Then
            Context.Post(Sub(state) action(), Nothing)
        Else
            action()
        End If
    End Sub
End Class
