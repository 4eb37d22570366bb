''' <summary>
''' Plain "please wait" window shown while a deployment runs.
''' </summary>
Public Class frmPleaseWait_Deploy

End Class
