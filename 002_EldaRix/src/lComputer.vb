''' <summary>
''' A computer picked in the list: its name, stored IP, the address to use and whether the IP is
''' used and the host answered a ping.
''' </summary>
Public Structure lComputer
    Public HostName As String
    Public IPAddress As String
    Public Address As String
    Public Comment As String
    Public UseIP As Boolean
    Public Pinged As Boolean
End Structure
