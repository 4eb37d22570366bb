''' <summary>
''' The constructor calls InitializeComponent, and the Load handler creates a new Form in a local
''' variable.
''' </summary>
Public Class frmTest

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frm As Form
        frm = New Form
    End Sub
End Class
