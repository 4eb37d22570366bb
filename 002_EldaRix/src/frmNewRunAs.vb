Public Class frmNewRunAs

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK stays enabled only while both passwords are non-empty and equal and a name is entered;
    ''' this runs when the name or either password box changes.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged, txtPassword2.TextChanged, txtName.TextChanged
        If ((txtPassword.Text <> "") And (txtPassword2.Text <> "") And (txtPassword.Text = txtPassword2.Text) And (Me.txtName.Text <> "")) Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub
End Class
