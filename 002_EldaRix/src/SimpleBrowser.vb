' Embedded page panel. No page renderer is available to the program here, so the panel shows the
' address it was sent to instead of the page itself.
Namespace SimpleBrowser
    Public Class SelrolioBrowser
        Inherits System.Windows.Forms.Control

        Private lblAddress As System.Windows.Forms.LinkLabel
        Private _Url As String = ""

        Public Sub New()
            MyBase.New()
            lblAddress = New System.Windows.Forms.LinkLabel
            lblAddress.Dock = DockStyle.Fill
            lblAddress.TextAlign = ContentAlignment.MiddleCenter
            Me.Controls.Add(lblAddress)
        End Sub

        ''' <summary>
        ''' Shows the page at Url (only its address can be shown here).
        ''' </summary>
        Public Sub Navigate3(ByVal Url As String)
            _Url = Url
            lblAddress.Text = Url
            Me.Text = Url
        End Sub
    End Class
End Namespace
