''' <summary>
''' Maintenance logs of the computers; each computer's entries are kept by
''' VNCScanSettings.MaintenanceLogs.
''' </summary>
Public Class clsMaintLog
    Public Sub New()
    End Sub
End Class
