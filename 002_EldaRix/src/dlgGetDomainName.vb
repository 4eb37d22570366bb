Public Class dlgGetDomainName

    ''' <summary>
    ''' The domain typed by the user and whether it is an Active Directory domain; both are set
    ''' only when OK is pressed.
    ''' </summary>
    Public DomainName As String = ""
    Public ActiveDirectory As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DomainName = Trim(txtDomainName.Text)
        ActiveDirectory = chkActiveDirectory.Checked
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
