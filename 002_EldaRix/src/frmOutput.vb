' Shows script output in a text box and passes user input back to whoever owns the form. Each key
' typed in the box is raised as ReturnText, the Kill button raises KillScript, and AddLine appends
' text that the caller supplies. The Save button writes the box's lines to a chosen file and then
' opens that file in Notepad.
Imports System.IO
Public Class frmOutput
    Public Event KillScript()
    Public Event ReturnText(text As Char)

#Region "TextBox Events"
    ''' <summary>
    ''' Raised for every keystroke, including control characters such as Enter or Backspace, so the
    ''' listener receives input one character at a time.
    ''' </summary>
    Private Sub txtOutput_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOutput.KeyPress
        RaiseEvent ReturnText(e.KeyChar)
    End Sub

    Private Sub txtOutput_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOutput.TextChanged

    End Sub

#End Region
    ''' <summary>
    ''' Appends without adding a line break, so callers must supply their own newline. Scrolling to
    ''' the caret keeps the newest text in view.
    ''' </summary>
    Public Sub AddLine(txt As String)
        txtOutput.AppendText(txt)
        txtOutput.ScrollToCaret()
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdKill_Click(sender As Object, e As EventArgs) Handles cmdKill.Click
        RaiseEvent KillScript()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim sf As New SaveFileDialog
        Dim cnt As Integer
        Dim FileName As String
        Dim sw As StreamWriter
        Try
            sf.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            sf.DefaultExt = ".txt"
            ' Cancelling the dialog leaves without creating or writing any file.
            If sf.ShowDialog() <> DialogResult.OK Then Exit Sub
            FileName = sf.FileName
            Try
                ' False overwrites an existing file rather than appending to it, and each line of
                ' the box is written with its own line terminator.
                sw = New StreamWriter(FileName, False)
                For cnt = 0 To txtOutput.Lines.Length - 1
                    sw.WriteLine(txtOutput.Lines(cnt))
                Next
                sw.Flush()
                sw.Close()

                'Open the file for notepad
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            Finally
                If sw IsNot Nothing Then sw.Close()
            End Try
            ' Reached only after a successful write, because a write error shows its message and
            ' exits first.
            Shell("notepad.exe """ & FileName & """", AppWinStyle.MinimizedFocus, False)
        Catch ex As Exception

        End Try

    End Sub
End Class
