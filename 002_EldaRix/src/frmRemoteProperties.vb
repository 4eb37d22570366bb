''' <summary>
''' Empty; ListView1 and its three columns are built by InitializeComponent.
''' </summary>
Public Class frmRemoteProperties

End Class
