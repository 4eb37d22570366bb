Public Class frmImportUsers
    Dim Finished As Boolean
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub frmImportUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
    End Sub
    ''' <summary>
    ''' Blocks, pumping messages, until OK, Cancel or the window is closed. Returns "" after Cancel
    ''' or close. It does not close the form.
    ''' </summary>
    Public Function GetDomain() As String
        While Finished = False
            System.Windows.Forms.Application.DoEvents()
        End While
        Return txtDomainController.Text
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Finished = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cleared so GetDomain returns "" on cancel.
        txtDomainController.Text = ""
        Finished = True
    End Sub

    Private Sub frmImportUsers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing without OK or Cancel is treated as Cancel.
        If Not Finished Then
            txtDomainController.Text = ""
            Finished = True
        End If
    End Sub
End Class
