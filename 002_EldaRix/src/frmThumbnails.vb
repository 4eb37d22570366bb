''' <summary>
''' Holds a Paint handler for Panel1 and a private Add(HostName, Autorefresh); both bodies are
''' empty.
''' </summary>
Public Class frmThumbnails

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Add(ByVal HostName As String, ByVal Autorefresh As Boolean)

    End Sub
End Class
