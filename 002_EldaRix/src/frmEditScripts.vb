' Lists the script folders under ScriptsRoot in a list box and lets the user create, edit, delete,
' export and import them. A subfolder counts as a script when it holds script.xml. Filllist
' rebuilds the list on load, after a delete or import, and whenever the frmRemoteScript editor
' held in mf closes or is disposed. Export blanks the UserName and Password settings in
' script.xml, then runs the 7z.exe found under utils\zip beside PS.PushPath to zip the folder.
' Import extracts a chosen zip into a folder named after it and re-roots the stored file paths
' into that folder.
Imports System.IO
Public Class frmEditScripts
    ''' <summary>
    ''' mf is declared WithEvents so its Closed and Disposed events reach TaskClosed and
    ''' mf_Disposed; each new editor replaces the reference, so only the latest one feeds those
    ''' handlers.
    ''' </summary>
    Private WithEvents mf As frmRemoteScript
    Private Sub TaskClosed(ByVal sender As Object, ByVal e As EventArgs) Handles mf.Closed
        Filllist()
    End Sub
    Private Sub Filllist()
        'Find all directories that contain an XML file
        lstScripts.Items.Clear()
        Dim di() As IO.DirectoryInfo
        Dim Root As String = ScriptsRoot
        Dim paths As New ArrayList
        ' Root is created when missing so GetDirectories has a folder to read; a creation failure
        ' is ignored and then shows up as the folder error message.
        If IO.Directory.Exists(Root) = False Then
            Try
                IO.Directory.CreateDirectory(Root)
            Catch ex As Exception
            End Try
        End If
        Try
            Dim dinfo As New IO.DirectoryInfo(Root)
            di = dinfo.GetDirectories()
        Catch ex As Exception
            MsgBox("Error getting folders: " & ex.Message)
        End Try

        Try
            ' If GetDirectories threw, di is still Nothing here, GetLength raises, and the empty
            ' Catch leaves the list empty.
            If di.GetLength(0) > 0 Then
                For i As Integer = 0 To UBound(di)
                    ' A missing or unreadable Path.txt is ignored by the inner Catch, so the
                    ' folder is still added to the list.
                    If System.IO.File.Exists(di(i).FullName & "\script.xml") Then
                        Try
                            Dim sr As New IO.StreamReader(di(i).FullName & "\Path.txt")
                            Dim s As String = sr.ReadLine
                            If Not paths.Contains(s) Then paths.Add(s)
                            sr.Close()
                            sr.Dispose()
                        Catch ex As Exception

                        End Try
                        lstScripts.Items.Add(di(i).Name)
                    End If
                Next

            End If
        Catch ex As Exception

        End Try
        Try
            ' Selecting index 0 throws on an empty list, and the Catch then leaves nothing
            ' selected.
            lstScripts.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmEditScripts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Filllist()
    End Sub

    Private Sub mf_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mf.Disposed
        BringToFront()
        Filllist()
    End Sub

    Private Sub EditScriptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditScriptToolStripMenuItem.Click
        Try
            If lstScripts.SelectedItems.Count > 0 Then
                ' The list item is the folder name, so a folder named Backup gives
                ' ScriptsRoot\Backup\script.xml.
                Dim cmd As String = ScriptsRoot & "\" & lstScripts.SelectedItem & "\script.xml"

                If System.IO.File.Exists(cmd) Then

                    ' The editor is built with True and then given the job file; the New menu
                    ' passes False and loads no job.
                    mf = New frmRemoteScript(True)
                    mf.EditJob(cmd)
                    mf.Show()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DeleteScriptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteScriptToolStripMenuItem.Click
        Try
            ' This recursively removes the selected script's folder and every file in it.
            If lstScripts.SelectedItems.Count > 0 Then Directory.Delete(ScriptsRoot & "\" & lstScripts.SelectedItem, True)
            ' The refresh runs even when nothing was selected, but a failed Delete skips it.
            Filllist()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ExportScriptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportScriptToolStripMenuItem.Click
        Dim saveFileDialog1 As New SaveFileDialog()
        Dim FPath As String
        ' The executable path is wrapped in quotes so spaces in the install path survive the Shell
        ' command line.
        Dim cmd As String = """" & Path.GetDirectoryName(PS.PushPath) & "\utils\zip\7z.exe"""
        Try
            If lstScripts.SelectedItems.Count > 0 Then
                saveFileDialog1.DefaultExt = ".zip"
                saveFileDialog1.Filter = ".zip|*.zip"
                saveFileDialog1.FileName = lstScripts.SelectedItem & ".zip"
                If saveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                FPath = saveFileDialog1.FileName
                ' Saving C:\out\Backup.zip for folder Backup gives "...7z.exe" a
                ' "C:\out\Backup.zip" "ScriptsRoot\Backup\*", which adds every file in the folder.
                cmd = cmd & " a " & """" & FPath & """ " & """" & ScriptsRoot & "\" & lstScripts.SelectedItem & "\*" & """"c

                Dim S As New clsXML.Settings("Job", ScriptsRoot & "\" & lstScripts.SelectedItem & "\script.xml")
                ' The credentials are cleared in the script's own script.xml before zipping, so
                ' they are absent from the archive and also from the local copy.
                S.SaveSettingStr("Job", "UserName", "")
                S.SaveSettingStr("Job", "Password", "")
                ' Shell does not wait here, so 7z may still be writing the archive when the
                ' handler returns.
                Shell(cmd, AppWinStyle.MinimizedFocus)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub lstScripts_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstScripts.DoubleClick
        Try
            If lstScripts.SelectedItems.Count > 0 Then
                Dim cmd As String = ScriptsRoot & "\" & lstScripts.SelectedItem & "\script.xml"

                If System.IO.File.Exists(cmd) Then

                    mf = New frmRemoteScript(True)
                    mf.EditJob(cmd)
                    mf.Show()
                End If
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        mf = New frmRemoteScript(False)
        mf.Show()
    End Sub
    Private Sub ImportScript()
        Dim openFileDialog1 As New OpenFileDialog()
        Dim FPath As String
        Dim cmd As String = """" & Path.GetDirectoryName(PS.PushPath) & "\utils\zip\7z.exe"""
        Dim FName As String
        Try
            openFileDialog1.CheckFileExists = True
            openFileDialog1.DefaultExt = ".zip"
            openFileDialog1.Filter = ".zip|*.zip"
            If openFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            FPath = openFileDialog1.FileName
            ' The zip's base name becomes the folder name, so Backup.zip fills ScriptsRoot\Backup;
            ' an existing folder is reused, and -y lets 7z overwrite matching files.
            FName = Path.GetFileNameWithoutExtension(FPath)

            Try
                IO.Directory.CreateDirectory(ScriptsRoot & "\" & FName)
            Catch ex As Exception
            End Try

            ' The "e" command extracts without stored subfolders, so every file lands flat in the
            ' target folder; -o takes the output folder with no space after it.
            cmd = cmd & " e " & "-yo""" & ScriptsRoot & "\" & FName & """ """ & FPath & """"

            ' Passing True makes Shell wait for 7z to exit, which is needed because script.xml is
            ' read right after.
            Shell(cmd, AppWinStyle.Hide, True)
            Try
                Dim S As New clsXML.Settings("Jobs", ScriptsRoot & "\" & FName & "\script.xml")
                Dim ScriptPath As String = S.GetSettingStr("Job", "ScriptPath", "")

                ' Only the file name of the stored ScriptPath is kept and joined to the imported
                ' folder, matching the flat extraction.
                S.SaveSettingStr("Job", "ScriptPath", ScriptsRoot & "\" & FName & "\" & Path.GetFileName(ScriptPath))
                Dim ar(,) As String
                ar = S.GetSettingAll("Files")
                Try
                    If ar.GetLength(0) > 0 Then
                        ' Each Files entry is read by its index key and re-rooted the same way;
                        ' empty names are left unchanged, and a failure on one entry skips only
                        ' that entry.
                        For i As Integer = 0 To ar.GetUpperBound(0)
                            Try
                                Dim filenam As String = S.GetSettingStr("Files", i, "")
                                filenam = Path.GetFileName(filenam)
                                If Not filenam = "" Then
                                    S.SaveSettingStr("Files", i, ScriptsRoot & "\" & FName & "\" & filenam)
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                Catch ex As Exception

                    DW(ex.ToString)
                End Try

            Catch ex As Exception

            End Try
            Filllist()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click

        ImportScript()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub lstScripts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstScripts.SelectedIndexChanged

    End Sub
End Class
