Imports System.IO

''' <summary>
''' Silent VNC deployment to one computer with the push script.
''' </summary>
Public Class RemoteCommand

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies the profile's files into the push script's common folder, then runs the push script
    ''' (PushScript) for Address in the background, first logging on to the computer's IPC$ share as
    ''' UserName when one is given. Password arrives escaped for a command script. Returns once the
    ''' script is started.
    ''' </summary>
    Public Sub DeployVNC(ByVal PushScript As String, ByVal ProfileFolder As String, ByVal Address As String, ByVal UserName As String, ByVal Password As String)
        Dim batFile As String = ""
        Try
            Dim pushDir As String = Path.GetDirectoryName(PushScript)
            CopyProfile(ProfileFolder, pushDir & "\common")

            batFile = pushDir & "\deploy_" & frmConnectStatusOld.ScriptFileName(Address) & ".cmd"
            Dim sw As New StreamWriter(batFile, False)
            sw.WriteLine(Path.GetPathRoot(pushDir).TrimEnd("\"c))
            sw.WriteLine("cd """ & pushDir & """")
            If UserName <> "" Then sw.WriteLine("net use \\" & Address & "\ipc$ " & Password & " /user:" & UserName)
            sw.WriteLine("call """ & PushScript & """ " & Address)
            If UserName <> "" Then sw.WriteLine("net use \\" & Address & "\ipc$ /delete /y")
            sw.WriteLine("del """ & batFile & """")
            sw.Close()

            DW("Deploying " & ProfileFolder & " to " & Address & " with " & PushScript)
            Dim psi As New ProcessStartInfo("cmd.exe", "/c """ & batFile & """")
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            psi.WorkingDirectory = pushDir
            Process.Start(psi)
        Catch ex As Exception
            DW("Deploy to " & Address & " failed: " & ex.ToString)
            ' The script deletes itself when it runs; one that could not be started is removed here.
            Try
                If batFile <> "" AndAlso File.Exists(batFile) Then File.Delete(batFile)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Copies every file of ProfileFolder into Target, replacing files of the same name.
    ''' </summary>
    Friend Shared Sub CopyProfile(ByVal ProfileFolder As String, ByVal Target As String)
        If Not Directory.Exists(ProfileFolder) Then
            DW("Profile folder " & ProfileFolder & " not found")
            Exit Sub
        End If
        Directory.CreateDirectory(Target)
        For Each f As String In Directory.GetFiles(ProfileFolder)
            Try
                File.Copy(f, Target & "\" & Path.GetFileName(f), True)
            Catch ex As Exception
                DW("Copying " & f & " - " & ex.Message)
            End Try
        Next
    End Sub
End Class
