Imports System.ComponentModel
''' <summary>
''' Imports a comma-separated host list into a managed group: column 0 is the computer name,
''' optional column 1 its IP address (resolved through DNS when missing). The file is read on a
''' worker, the computers are stored on the form thread, and the form closes itself at the end.
''' </summary>
Public Class frmImportCSV
    Private MyFile As String
    Private MyGroup As String

    Private Sub frmImportCSV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillGroupsBox(cmbGroups)
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "CSV files|*.csv|Text files|*.txt|All files|*.*"
        ofd.CheckFileExists = True
        If ofd.ShowDialog() = DialogResult.OK Then
            txtFileName.Text = ofd.FileName
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If cmbGroups.Text = "" Then
            MsgBox("Please choose the group to import into.")
            Exit Sub
        End If
        If Not IO.File.Exists(txtFileName.Text) Then
            MsgBox("Please choose the file to import.")
            Exit Sub
        End If
        MyFile = txtFileName.Text
        MyGroup = cmbGroups.Text
        cmdOK.Enabled = False
        cmdBrowse.Enabled = False
        cmbGroups.Enabled = False
        lblStatus.Text = "Importing from " & MyFile
        bgImport.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Splits one CSV line; fields may be quoted, and a quoted field may hold commas.
    ''' </summary>
    Private Shared Function SplitLine(ByVal line As String) As String()
        Dim fields As New ArrayList
        Dim cur As New System.Text.StringBuilder
        Dim inQuotes As Boolean = False
        Dim i As Integer = 0
        Do While i < line.Length
            Dim c As Char = line.Chars(i)
            If c = """"c Then
                If inQuotes AndAlso i < line.Length - 1 AndAlso line.Chars(i + 1) = """"c Then
                    cur.Append(""""c)
                    i += 1
                Else
                    inQuotes = Not inQuotes
                End If
            ElseIf c = ","c And Not inQuotes Then
                fields.Add(Trim(cur.ToString))
                cur.Length = 0
            Else
                cur.Append(c)
            End If
            i += 1
        Loop
        fields.Add(Trim(cur.ToString))
        Return CType(fields.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Hands each computer to the form thread as {name, address, address given in the file}.
    ''' </summary>
    Private Sub bgImport_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgImport.DoWork
        e.Result = ""
        Try
            Dim ReadFile As New IO.StreamReader(MyFile)
            Do
                Dim line As String = ReadFile.ReadLine
                If line Is Nothing Then Exit Do
                If Trim(line) = "" Then Continue Do
                Dim values() As String = SplitLine(line)
                Dim host As String = values(0)
                Dim ip As String = ""
                If values.Length > 1 Then ip = values(1)
                If host = "" Then Continue Do
                If ip = "" Then
                    bgImport.ReportProgress(0, "Resolving " & host)
                    Try
                        ip = Selrolio.CoolStuff.ResolveToIP(host)
                    Catch ex As Exception
                    End Try
                    ' Names that fail to resolve are still added, with 0.0.0.0.
                    If ip = "" Or ip = host Then ip = "0.0.0.0"
                    bgImport.ReportProgress(0, New String() {host, ip, "False"})
                Else
                    bgImport.ReportProgress(0, New String() {host, ip, "True"})
                End If
            Loop
            ReadFile.Close()
        Catch ex As Exception
            DW(ex.ToString)
            e.Result = ex.Message
        End Try
    End Sub

    Private Sub bgImport_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bgImport.ProgressChanged
        If TypeOf e.UserState Is String Then
            lblStatus.Text = e.UserState
            Exit Sub
        End If
        Dim c() As String = e.UserState
        Try
            lblStatus.Text = "Adding " & c(0)
            gComputer.Computer(c(0), MyGroup) = c(0)
            gComputer.IPAddress(c(0), MyGroup) = c(1)
            ' UseIP is set only for rows that gave their own address.
            If c(2) = "True" Then gComputer.UseIP(c(0), MyGroup) = True
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub bgImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgImport.RunWorkerCompleted
        If e.Result <> "" Then
            MsgBox("The import failed: " & e.Result)
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
