' Dialog whose OK and Cancel buttons set its DialogResult and close it, while Browse opens an
' Active Directory container picker and copies the chosen path into txtOU.
Imports Cjwdev.ActiveDirectory.Dialogs
Public Class dlgNewADGroup

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim SelectADContainer As New SelectAdContainerDialog
        Dim result As DialogResult
        SelectADContainer.Title = "Please select a container"
        ' Any exception while setting the credentials is caught and ignored, so the picker still
        ' opens.
        Try
            If PS.WindowsUserName <> "" And PS.WindowsPassword <> "" Then
                SelectADContainer.Username = PS.WindowsUserName
                ' The password passed on is Decrypt's result for the stored password with the user
                ' name as key.
                SelectADContainer.Password = Decrypt(PS.WindowsPassword, PS.WindowsUserName)
            End If
        Catch ex As Exception
        End Try

        result = SelectADContainer.ShowDialog
        ' txtOU stays unchanged unless the picker returns OK.
        If result = Windows.Forms.DialogResult.OK Then
            txtOU.Text = SelectADContainer.SelectedContainerPath
        End If

    End Sub


End Class
