''' <summary>
''' Scan results for one computer, written by ClientSettings.SetSettings. Values travel as text.
''' </summary>
Public Class ComputerProps
    Public HostName As String = ""
    Public IPAddress As String = ""
    Public Mac As String = ""
    Public LastUser As String = ""
    Public PortNum As String = ""
    Public FoundVNC As String = ""
    Public HasRDP As String = ""
    Public Online As String = ""
    Public LastPolled As String = ""
    Public LastUp As String = ""
End Class
