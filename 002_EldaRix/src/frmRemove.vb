''' <summary>
''' Lets the user remove VNC from chosen computers by writing a batch script, uninst.bat, into the
''' folder of PS.PushPath and running it. SetComputers must be called first, because it fills
''' ComputerNames and enables Button1. Button1_Click writes one block of mkdir, copy, remote run,
''' call, del and reg delete lines for each usable name, while RemoveNow writes a short script for
''' one address. Both need the script at PS.PushPath and a common\machine.ini beside it, pass the
''' written file to Launch on a new thread, and close the form.
''' </summary>
Public Class frmRemove
    ''' <summary>
    ''' Filled by SetComputers; Button1_Click loops from 0 to UBound over it, so it must be set
    ''' before Button1 is clicked.
    ''' </summary>
    Dim ComputerNames() As String
    Private Sub frmRemove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Sub SetComputers(ByVal Computers() As String)
        Try
            ComputerNames = Computers
        Catch ex As Exception
            Dim um As String
            um = ex.ToString
            Exit Sub
        End Try
        ' An empty array disables Button1. With one name the title shows it: {"PC1"} gives
        ' "Uninstall VNC from PC1". With two or more names the title stays as it was.
        If ComputerNames.GetLength(0) > 0 Then
            Button1.Enabled = True
            If ComputerNames.GetLength(0) = 1 Then
                Me.Text = "Uninstall VNC from " & ComputerNames(0)
            End If
        Else
            MsgBox("This is weird. No computers appear to be selected.")
            Button1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes a four-line uninst.bat that switches to drive C, changes to the script folder, calls
    ''' the script with the escaped address and /remove, and then deletes itself. The form closes
    ''' whether or not both files exist.
    ''' </summary>
    Public Sub RemoveNow(ByVal RemoteAddress As String)

        Dim ScriptPath As String = PS.PushPath
        ' The ini path comes from removing the file name from ScriptPath and appending
        ' \common\machine.ini. And evaluates both Exists calls, and both must be True.
        If System.IO.File.Exists(ScriptPath) And System.IO.File.Exists(Replace(ScriptPath, System.IO.Path.GetFileName(ScriptPath), "") & "\common\machine.ini") Then
            Dim Action As String
            Dim AllTrue As Boolean
            Dim ScriptDir As String
            ScriptDir = System.IO.Path.GetDirectoryName(ScriptPath)
            Dim tstr As String
            ' The drive is switched first because cd alone does not change the current drive.
            Action = "c:" & vbNewLine
            Action = Action & "cd " & ScriptDir & vbNewLine

            tstr = EscapeForBatch(RemoteAddress)
            Action = Action & "call """ & ScriptPath & """ " & tstr & " /remove" & vbNewLine
            Action = Action & "del """ & ScriptDir & "\uninst.bat" & """"
            ' This constructor overwrites any earlier uninst.bat. The writer is closed before
            ' Launch starts, so the content is on disk when the batch runs.
            Dim swBat As New System.IO.StreamWriter(ScriptDir & "\uninst.bat")
            swBat.Write(Action)
            swBat.Flush()
            swBat.Close()

            ' Launch blocks until the batch ends, so it runs off the UI thread. Me.Close below
            ' does not wait for it.
            Dim ProcessThread As New System.Threading.Thread(AddressOf Launch)
            ProcessThread.Start()

        Else
            MsgBox("Please Set up the remote installation options first.  It is under the Tools menu.")
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Radio1 uses the current credentials and greys out GroupBox2. Radio2 enables it so a user
    ''' name and password can be entered for Button1_Click.
    ''' </summary>
    Private Sub Radio1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio1.CheckedChanged
        If Radio1.Checked = True Then
            GroupBox2.Enabled = False
        End If
        If Radio2.Checked = True Then
            GroupBox2.Enabled = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PS.Flush()
        Dim Action As String
        Dim AdmnUser As String
        AdmnUser = txtPassword.Text
        AdmnUser = Replace(AdmnUser, "^", "^^")
        AdmnUser = Replace(AdmnUser, "|", "^|")
        AdmnUser = Replace(AdmnUser, ">", "^>")
        AdmnUser = Replace(AdmnUser, "<", "^<")
        AdmnUser = Replace(AdmnUser, "&", "^&")
        AdmnUser = Replace(AdmnUser, "%", "%%")

        Dim ScriptPath As String = PS.PushPath
        If System.IO.File.Exists(ScriptPath) And System.IO.File.Exists(Replace(ScriptPath, System.IO.Path.GetFileName(ScriptPath), "") & "\common\machine.ini") Then
            Dim AllTrue As Boolean
            Dim ScriptDir As String = ""
            ScriptDir = System.IO.Path.GetDirectoryName(ScriptPath)
            Dim tstr As String
            Action = "c:" & vbNewLine
            Action = Action & "cd " & ScriptDir & vbNewLine

            Dim i As Integer
            Dim compname As String
            Dim compArg As String
            Dim compQuoted As String
            ' Escaped once and reused in the block for each computer.
            Dim userArg As String = EscapeForBatch(txtUserName.Text)
            For i = 0 To UBound(ComputerNames)
                compname = ComputerNames(i)
                ' Skips empty names and names with a double quote, CR or LF without comment. A
                ' quote would end the quoted UNC paths early, and a line break would split a
                ' command.
                If compname = "" OrElse compname.IndexOfAny(New Char() {""""c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                Else
                    ' compArg goes where text is unquoted, so it gets caret escaping. compQuoted
                    ' goes inside quotes, where carets would stay literal, so only % is doubled.
                    ' For example, "A&B%" gives compArg "A^&B%%" and compQuoted "A&B%%".
                    compArg = EscapeForBatch(compname)
                    compQuoted = Replace(compname, "%", "%%")
                    If Radio1.Checked = True Then
                        Action = Action & "mkdir \\" & compArg & "\c$\temp" & vbNewLine
                        Action = Action & "copy /y """ & System.IO.Path.GetDirectoryName(PS.PushPath) & "\ultra106\remove.cmd"" \\" & compArg & "\c$\temp\remove.cmd" & vbNewLine
                        ' Runs the executable named by PS.ScriptEngine from the application folder
                        ' against \\computer. The c:\temp\remove.cmd path is read on the remote
                        ' machine, where the copy above placed it.
                        Action = Action & """" & Application.StartupPath & "\" & PS.ScriptEngine & """ \\" & compArg & " c:\temp\remove.cmd" & vbNewLine
                        Action = Action & "call """ & ScriptPath & """ " & compArg & " /remove" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\Orl""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\ultravnc\drivers\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\ultravnc\plugins\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\ultravnc\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Documents and Settings\All Users\Start Menu\Programs\UltraVNC\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\ProgramData\Microsoft\Windows\Start Menu\Programs\UltraVNC\*.*""" & vbNewLine
                        Action = Action & "reg delete \\" & compArg & "\HKLM\Software\orl /va /f" & vbNewLine
                        Action = Action & "reg delete \\" & compArg & "\HKLM\Software\ultravnc /va /f" & vbNewLine

                    Else
                        ' A computer gets no lines unless AuthUser returns True for it with the
                        ' entered credentials.
                        AllTrue = AuthUser(txtUserName.Text, txtPassword.Text, compname)
                        If AllTrue Then
                        Action = Action & "mkdir \\" & compArg & "\c$\temp" & vbNewLine
                        Action = Action & "copy /y """ & System.IO.Path.GetDirectoryName(PS.PushPath) & "\ultra106\remove.cmd"" \\" & compArg & "\c$\temp\remove.cmd" & vbNewLine
                        ' The password is quoted, so only % is doubled. The user name is unquoted
                        ' and uses the fully escaped userArg.
                        Action = Action & """" & Application.StartupPath & "\" & PS.ScriptEngine & """ \\" & compArg & " -u " & userArg & " -p """ & Replace(txtPassword.Text, "%", "%%") & """ c:\temp\remove.cmd" & vbNewLine
                        Action = Action & "call """ & ScriptPath & """ " & compArg & " /remove" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\Orl\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\ultravnc\drivers\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\ultravnc\plugins\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Program Files\ultravnc\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\Documents and Settings\All Users\Start Menu\Programs\UltraVNC\*.*""" & vbNewLine
                        Action = Action & "del /q /s ""\\" & compQuoted & "\c$\ProgramData\Microsoft\Windows\Start Menu\Programs\UltraVNC\*.*""" & vbNewLine
                        Action = Action & "reg delete \\" & compArg & "\HKLM\Software\orl /va /f" & vbNewLine
                        Action = Action & "reg delete \\" & compArg & "\HKLM\Software\ultravnc /va /f" & vbNewLine
                        End If
                    End If
                End If
            Next i
            ' pause keeps the console open so output can be read. Launch waits for the window to
            ' close before it deletes the file.
            Action = Action & "pause" & vbNewLine
            Dim swBat As New System.IO.StreamWriter(ScriptDir & "\uninst.bat")
            swBat.Write(Action)
            swBat.Flush()
            swBat.Close()
            Dim ProcessThread As New System.Threading.Thread(AddressOf Launch)
            ProcessThread.Start()

        Else
            MsgBox("Please Set up the remote installation options first.  It is under the Tools menu.")
        End If

        Me.Close()

    End Sub
    ''' <summary>
    ''' Shell with Wait set to True blocks until the batch exits, and then the file is deleted.
    ''' File.Delete does not throw if the batch from RemoveNow has already deleted itself. Any
    ''' exception, such as a missing batch, is shown in a critical message box.
    ''' </summary>
    Private Sub Launch()
        Dim ScriptDir As String = System.IO.Path.GetDirectoryName(PS.PushPath)
        Dim pid As Integer
        Try
            pid = Shell(ScriptDir & "\uninst.bat", AppWinStyle.NormalFocus, True)
            System.IO.File.Delete(ScriptDir & "\uninst.bat")
        Catch ex As Exception
            Dim errstr As String
            errstr = ex.Message.ToString & vbNewLine
            MsgBox(errstr, MsgBoxStyle.Critical, "Launch Error - VNCScan")
        End Try
    End Sub

    ''' <summary>
    ''' Removes CR and LF, then escapes ^ first so the carets added for | &gt; &lt; &amp; are not
    ''' doubled again, then doubles %. For example, "a&amp;b%" becomes "a^&amp;b%%", and Nothing
    ''' becomes an empty string.
    ''' </summary>
    Friend Shared Function EscapeForBatch(ByVal value As String) As String
        If value Is Nothing Then Return ""
        value = Replace(value, vbCr, "")
        value = Replace(value, vbLf, "")
        value = Replace(value, "^", "^^")
        value = Replace(value, "|", "^|")
        value = Replace(value, ">", "^>")
        value = Replace(value, "<", "^<")
        value = Replace(value, "&", "^&")
        value = Replace(value, "%", "%%")
        Return value
    End Function

    ''' <summary>
    ''' Closes the form without writing or running a script.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
