' Shared by the Windows-host stand-ins (WMI, service control): which host names mean this machine, and the
' small state folder where service states and recorded requests are kept (ELDARIX_STUBS_STATE, else /tmp).
Imports System.IO
Imports System.Net

Namespace StandIn
    Public Module HostState
        Public Function StateDir() As String
            Dim dir As String = Environment.GetEnvironmentVariable("ELDARIX_STUBS_STATE")
            If String.IsNullOrEmpty(dir) Then dir = Path.Combine(Path.GetTempPath(), "eldarix-stubs")
            Directory.CreateDirectory(dir)
            Return dir
        End Function

        ''' <summary>True for ".", localhost, a loopback address, this machine's name or one of its addresses.</summary>
        Public Function IsThisMachine(ByVal host As String) As Boolean
            host = If(host, "").Trim().TrimStart("\"c).Split("\"c)(0)
            If host = "" OrElse host = "." OrElse String.Equals(host, "localhost", StringComparison.OrdinalIgnoreCase) Then Return True
            If String.Equals(host, Environment.MachineName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(host, Dns.GetHostName(), StringComparison.OrdinalIgnoreCase) Then Return True
            Dim ip As IPAddress = Nothing
            If Not IPAddress.TryParse(host, ip) Then Return False
            If IPAddress.IsLoopback(ip) Then Return True
            For Each own As IPAddress In Dns.GetHostAddresses(Dns.GetHostName())
                If own.Equals(ip) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Appends a line to a log file of the state folder.</summary>
        Public Sub Record(ByVal logName As String, ByVal text As String)
            SyncLock GetType(HostState)
                File.AppendAllText(Path.Combine(StateDir(), logName), Date.Now.ToString("s") & " " & text & Environment.NewLine)
            End SyncLock
        End Sub
    End Module
End Namespace
