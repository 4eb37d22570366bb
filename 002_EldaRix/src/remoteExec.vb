Imports System.IO

''' <summary>
''' Runs programs and prepared scripts on remote computers with the remote execution tool chosen
''' in the options (PS.ScriptEngine, kept in the program folder).
''' </summary>
Public Class remoteExec

    Public Sub New()
    End Sub

    Private Shared Function EnginePath() As String
        Return Application.StartupPath & "\" & PS.ScriptEngine
    End Function

    Private Shared Function Credentials(ByVal UserName As String, ByVal Password As String) As String
        If UserName = "" Then Return ""
        Return " -u " & Quote(UserName) & " -p " & Quote(Password)
    End Function

    Private Shared Function Quote(ByVal s As String) As String
        If s Is Nothing Then s = ""
        Return """" & Replace(s, """", "\""") & """"
    End Function

    ''' <summary>
    ''' Starts Program on the computer at Address as UserName (the current user when UserName is
    ''' ""); returns without waiting for it. An error starting the tool is raised to the caller.
    ''' </summary>
    Public Sub Execute(ByVal Program As String, ByVal Address As String, ByVal UserName As String, ByVal Password As String)
        Dim args As String = "\\" & Address & Credentials(UserName, Password) & " " & Quote(Program)
        DW("Remote execute: " & PS.ScriptEngine & " \\" & Address & " " & Program)
        Process.Start(EnginePath(), args)
    End Sub

    ''' <summary>
    ''' Runs the prepared script ScriptName (the folder ScriptsRoot\ScriptName with its script.xml:
    ''' section Job with UserName, Password (encrypted with the user name) and ScriptPath, section
    ''' Files with the extra files) on the computer at Address. The script and its files are copied
    ''' to c:\temp\ScriptName on the computer first. Without a user in the script, the stored
    ''' credentials of HostName in GroupName are used. WaitForExit waits until the script ends.
    ''' </summary>
    Public Sub StartScripting(ByVal Address As String, ByVal ScriptName As String, ByVal GroupName As String, ByVal HostName As String, ByVal WaitForExit As Boolean)
        Dim folder As String = ScriptsRoot & "\" & ScriptName
        Dim xmlPath As String = folder & "\script.xml"
        If Not File.Exists(xmlPath) Then
            DW("Script " & ScriptName & " not found at " & xmlPath)
            Exit Sub
        End If

        Dim S As New clsXML.Settings("Job", xmlPath)
        Dim UserName As String = S.GetSettingStr("Job", "UserName", "")
        Dim Password As String = ""
        If UserName <> "" Then
            Password = Decrypt(S.GetSettingStr("Job", "Password", ""), UserName)
        Else
            Dim creds() As String = GetUserName(GroupName, HostName)
            UserName = creds(0)
            Password = creds(1)
        End If
        Dim ScriptPath As String = S.GetSettingStr("Job", "ScriptPath", "")
        If ScriptPath = "" Then
            DW("Script " & ScriptName & " has no ScriptPath")
            Exit Sub
        End If

        ' Files go to the computer's c:\temp\<script> through its admin share.
        Dim remoteFolder As String = "\\" & Address & "\c$\temp\" & ScriptName
        Dim localFolder As String = "c:\temp\" & ScriptName
        Try
            Directory.CreateDirectory(remoteFolder)
        Catch ex As Exception
            DW("Creating " & remoteFolder & " - " & ex.Message)
        End Try
        Dim files As New List(Of String)
        files.Add(ScriptPath)
        Try
            Dim all(,) As String = S.GetSettingAll("Files")
            If all IsNot Nothing Then
                Dim i As Integer
                For i = 0 To all.GetUpperBound(0)
                    If all(i, 1) <> "" Then files.Add(all(i, 1))
                Next
            End If
        Catch ex As Exception
        End Try
        For Each f As String In files
            Try
                File.Copy(f, remoteFolder & "\" & Path.GetFileName(f), True)
            Catch ex As Exception
                DW("Copying " & f & " to " & remoteFolder & " - " & ex.Message)
            End Try
        Next

        Dim args As String = "\\" & Address & Credentials(UserName, Password) & " " & Quote(localFolder & "\" & Path.GetFileName(ScriptPath))
        DW("Running script " & ScriptName & " on " & Address)
        Dim p As Process = Process.Start(EnginePath(), args)
        If WaitForExit And p IsNot Nothing Then p.WaitForExit()
    End Sub
End Class
