Namespace vncscan
''' <summary>
''' Counts and lists the IPv4 addresses from a start address to an end address, both included.
''' </summary>
Public Class RangeCounter
    Private StartIP As String
    Private EndIP As String

    Public Sub New(ByVal StartAddress As String, ByVal EndAddress As String)
        StartIP = StartAddress
        EndIP = EndAddress
    End Sub

    ''' <summary>
    ''' Number of addresses in the range; 0 when either end is not an IPv4 address or the start
    ''' lies after the end.
    ''' </summary>
    Public Function GetIPCount() As Integer
        Dim s, e As Long
        If Not ToNumber(StartIP, s) Or Not ToNumber(EndIP, e) Then Return 0
        If s > e Then Return 0
        If e - s + 1 > Integer.MaxValue Then Return Integer.MaxValue
        Return CInt(e - s + 1)
    End Function

    ''' <summary>
    ''' True when both are IPv4 addresses and the start does not lie after the end.
    ''' </summary>
    Public Function isValidRange(ByVal StartAddress As String, ByVal EndAddress As String) As Boolean
        Dim s, e As Long
        If Not ToNumber(StartAddress, s) Or Not ToNumber(EndAddress, e) Then Return False
        Return s <= e
    End Function

    ''' <summary>
    ''' Every address of the range in order, as dotted strings; empty for an invalid range.
    ''' </summary>
    Public Function GetIPs() As ArrayList
        Dim list As New ArrayList
        Dim s, e As Long
        If Not ToNumber(StartIP, s) Or Not ToNumber(EndIP, e) Then Return list
        Dim n As Long
        For n = s To e
            list.Add(ToAddress(n))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Converts "a.b.c.d" to its 32-bit value; False unless it has four parts of 0-255.
    ''' </summary>
    Friend Shared Function ToNumber(ByVal Address As String, ByRef Value As Long) As Boolean
        Value = 0
        If Address Is Nothing Then Return False
        Dim parts() As String = Split(Trim(Address), ".")
        If parts.Length <> 4 Then Return False
        Dim i As Integer
        For i = 0 To 3
            Dim p As String = Trim(parts(i))
            If p = "" Or p.Length > 3 Then Return False
            Dim c As Char
            For Each c In p
                If Not Char.IsDigit(c) Then Return False
            Next
            Dim b As Integer = CInt(p)
            If b > 255 Then Return False
            Value = Value * 256 + b
        Next
        Return True
    End Function

    Friend Shared Function ToAddress(ByVal Value As Long) As String
        Return ((Value >> 24) And 255) & "." & ((Value >> 16) And 255) & "." & ((Value >> 8) And 255) & "." & (Value And 255)
    End Function
End Class
End Namespace
