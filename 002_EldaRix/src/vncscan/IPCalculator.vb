Namespace vncscan.IPCalculator
''' <summary>
''' Checks IPv4 address ranges.
''' </summary>
Public Class IPRangeCollection

    Public Sub New()
    End Sub

    ''' <summary>
    ''' True when both are IPv4 addresses and the start does not lie after the end.
    ''' </summary>
    Public Function isValidRange(ByVal StartAddress As String, ByVal EndAddress As String) As Boolean
        Dim r As New RangeCounter(StartAddress, EndAddress)
        Return r.isValidRange(StartAddress, EndAddress)
    End Function
End Class
End Namespace
