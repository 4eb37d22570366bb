''' <summary>
''' Dialog for picking a folder path: the user types it or browses for it, and OK or Cancel sets the
''' dialog result and closes. The Browse button opens a folder picker rooted at My Documents, shows
''' any error in a message box and always disposes the picker.
''' </summary>
Public Class dlgNewGroupsPath

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim Browser As New Windows.Forms.FolderBrowserDialog
        Try

            Browser.RootFolder = Environment.SpecialFolder.MyDocuments
            ' txtPath changes only when the picker returns OK, so cancelling the picker keeps the
            ' path already typed.
            If Browser.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtPath.Text = Browser.SelectedPath
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Browser.Dispose()
        End Try
    End Sub
End Class
