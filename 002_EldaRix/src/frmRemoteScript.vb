Imports System.IO
''' <summary>
''' Creates or edits a remote job: a folder ScriptsRoot\name holding the script, any extra files
''' it needs and script.xml (section Job: UserName, Password, ScriptPath; section Files: 0..n),
''' which frmEditScripts lists, exports and imports.
''' </summary>
Public Class frmRemoteScript
    Private IsEdit As Boolean
    Private JobFolder As String = ""

    Public Sub New(ByVal isEdit As Boolean)
        InitializeComponent()
        Me.IsEdit = isEdit
        If isEdit Then
            Me.Text = "Edit Remote Job"
        Else
            Me.Text = "New Remote Job"
        End If
    End Sub

    ''' <summary>
    ''' Loads the job whose script.xml is given; its folder name is the job name.
    ''' </summary>
    Public Sub EditJob(ByVal ScriptXML As String)
        Try
            JobFolder = Path.GetDirectoryName(ScriptXML)
            txtName.Text = Path.GetFileName(JobFolder)
            txtName.ReadOnly = True
            Dim S As New clsXML.Settings("Job", ScriptXML)
            txtUserName.Text = S.GetSettingStr("Job", "UserName", "")
            Dim pw As String = S.GetSettingStr("Job", "Password", "")
            If pw <> "" Then txtPassword.Text = Decrypt(pw, txtUserName.Text)
            Dim ScriptPath As String = S.GetSettingStr("Job", "ScriptPath", "")
            If ScriptPath <> "" Then
                txtScriptFile.Text = Path.GetFileName(ScriptPath)
                If File.Exists(ScriptPath) Then
                    txtScript.Text = File.ReadAllText(ScriptPath, System.Text.Encoding.Default)
                End If
            End If
            lstFiles.Items.Clear()
            Dim ar(,) As String = S.GetSettingAll("Files")
            If Not ar Is Nothing Then
                For i As Integer = 0 To ar.GetUpperBound(0)
                    If ar(i, 1) <> "" Then lstFiles.Items.Add(ar(i, 1))
                Next
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the name and text of an existing script file; it is written into the job folder
    ''' when the job is saved.
    ''' </summary>
    Private Sub cmdBrowseScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseScript.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Scripts|*.cmd;*.bat;*.vbs;*.ps1|All files|*.*"
        ofd.CheckFileExists = True
        If ofd.ShowDialog() = DialogResult.OK Then
            Try
                txtScriptFile.Text = Path.GetFileName(ofd.FileName)
                txtScript.Text = File.ReadAllText(ofd.FileName, System.Text.Encoding.Default)
            Catch ex As Exception
                DW(ex.ToString)
                MsgBox("Could not read " & ofd.FileName & "." & vbCrLf & vbCrLf & ex.Message)
            End Try
        End If
    End Sub

    Private Sub cmdAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFile.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "All files|*.*"
        ofd.CheckFileExists = True
        ofd.Multiselect = True
        If ofd.ShowDialog() = DialogResult.OK Then
            For Each f As String In ofd.FileNames
                If Not lstFiles.Items.Contains(f) Then lstFiles.Items.Add(f)
            Next
        End If
    End Sub

    Private Sub cmdRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveFile.Click
        Do While lstFiles.SelectedItems.Count > 0
            lstFiles.Items.Remove(lstFiles.SelectedItems(0))
        Loop
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim Name As String = Trim(txtName.Text)
        If Name = "" Then
            MsgBox("Please enter a name for the job.")
            Exit Sub
        End If
        If Trim(txtScript.Text) = "" Then
            MsgBox("Please enter or load the script to run.")
            Exit Sub
        End If
        If Not IsEdit Then
            JobFolder = ScriptsRoot & "\" & Name
            If File.Exists(JobFolder & "\script.xml") Then
                MsgBox("A job named " & Name & " already exists.")
                Exit Sub
            End If
        End If
        Try
            If Not Directory.Exists(JobFolder) Then Directory.CreateDirectory(JobFolder)

            Dim ScriptFile As String = txtScriptFile.Text
            If ScriptFile = "" Then ScriptFile = Name & ".cmd"
            Dim ScriptPath As String = JobFolder & "\" & ScriptFile
            File.WriteAllText(ScriptPath, txtScript.Text, System.Text.Encoding.Default)

            ' Extra files are copied into the job folder, so that export and import carry them.
            Dim Files As New ArrayList
            For Each f As String In lstFiles.Items
                Dim Target As String = JobFolder & "\" & Path.GetFileName(f)
                Try
                    If Not String.Equals(Path.GetFullPath(f), Path.GetFullPath(Target), StringComparison.OrdinalIgnoreCase) Then
                        File.Copy(f, Target, True)
                    End If
                    Files.Add(Target)
                Catch ex As Exception
                    DW(ex.ToString)
                    MsgBox("Could not copy " & f & "." & vbCrLf & vbCrLf & ex.Message)
                End Try
            Next

            Dim S As New clsXML.Settings("Job", JobFolder & "\script.xml")
            S.SaveSettingStr("Job", "UserName", txtUserName.Text)
            If txtPassword.Text <> "" Then
                S.SaveSettingStr("Job", "Password", Encrypt(txtPassword.Text, txtUserName.Text))
            Else
                S.SaveSettingStr("Job", "Password", "")
            End If
            S.SaveSettingStr("Job", "ScriptPath", ScriptPath)
            ' The file list is written anew, keyed 0..n.
            S.DeleteKey("Files", "")
            For i As Integer = 0 To Files.Count - 1
                S.SaveSettingStr("Files", i, Files(i))
            Next
        Catch ex As Exception
            DW(ex.ToString)
            MsgBox("Could not save the job " & Name & "." & vbCrLf & vbCrLf & ex.Message)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
