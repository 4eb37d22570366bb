''' <summary>
''' Collects a start and end IP from two text boxes and passes them to subscribers through the
''' GotRange event when OK is pressed.
''' </summary>
Public Class frmAddIgnores

    Public Event GotRange(ByVal Starting As String, ByVal Ending As String)

    Private Sub frmAddIgnores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Raised before closing, so handlers read the values while the form is still open.
        RaiseEvent GotRange(IPStart.Text, IPEnd.Text)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
