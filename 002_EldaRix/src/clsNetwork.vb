Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Namespace Global.clsNetwork
''' <summary>
''' Network helpers: the MAC address of an IP address.
''' </summary>
Public Class clsStuff
    Public Const NoMac As String = "00-00-00-00-00-00"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The MAC address of IP as "AA-BB-CC-DD-EE-FF": this machine's own adapter for one of its
    ''' addresses, otherwise the entry in this machine's ARP table (filled by a short ping when the
    ''' address is not in it yet). "00-00-00-00-00-00" when it is not known.
    ''' </summary>
    Public Shared Function GetMac(ByVal IP As String) As String
        Dim addr As IPAddress = Nothing
        Try
            If Not IPAddress.TryParse(Trim(IP), addr) Then
                Dim list() As IPAddress = Dns.GetHostAddresses(Trim(IP))
                addr = Nothing
                For Each a As IPAddress In list
                    If a.AddressFamily = AddressFamily.InterNetwork Then addr = a : Exit For
                Next
                If addr Is Nothing Then Return NoMac
            End If
        Catch ex As Exception
            Return NoMac
        End Try

        Dim mac As String = LocalMac(addr)
        If mac <> "" Then Return mac

        mac = ArpLookup(addr)
        If mac = "" Then
            ' An address not talked to lately is not in the table; one echo request makes the
            ' system resolve it.
            Try
                Dim p As New System.Net.NetworkInformation.Ping
                p.Send(addr, 500)
                p.Dispose()
            Catch ex As Exception
            End Try
            mac = ArpLookup(addr)
        End If
        If mac = "" Then Return NoMac
        Return mac
    End Function

    ''' <summary>
    ''' The MAC of this machine's adapter that carries Address, "" if none does.
    ''' </summary>
    Private Shared Function LocalMac(ByVal Address As IPAddress) As String
        Try
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                For Each ua As UnicastIPAddressInformation In nic.GetIPProperties().UnicastAddresses
                    If ua.Address.Equals(Address) Then
                        Return FormatMac(nic.GetPhysicalAddress().GetAddressBytes())
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The ARP table entry for Address: /proc/net/arp where it exists, else the output of
    ''' "arp -a". "" when there is no complete entry.
    ''' </summary>
    Private Shared Function ArpLookup(ByVal Address As IPAddress) As String
        Dim ip As String = Address.ToString
        Try
            If IO.File.Exists("/proc/net/arp") Then
                ' IP address  HW type  Flags  HW address  Mask  Device
                For Each line As String In IO.File.ReadAllLines("/proc/net/arp")
                    Dim f() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                    If f.Length >= 4 AndAlso f(0) = ip Then
                        Dim flags As Integer = 0
                        Try
                            flags = Convert.ToInt32(f(2), 16)
                        Catch ex As Exception
                        End Try
                        If (flags And 2) <> 0 Then Return NormalizeMac(f(3))
                    End If
                Next
                Return ""
            End If

            Dim psi As New ProcessStartInfo("arp", "-a " & ip)
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True
            Dim pr As Process = Process.Start(psi)
            Dim output As String = pr.StandardOutput.ReadToEnd()
            pr.WaitForExit(5000)
            For Each line As String In output.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim f() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If f.Length >= 2 AndAlso f(0) = ip Then Return NormalizeMac(f(1))
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Private Shared Function NormalizeMac(ByVal Text As String) As String
        Dim hex As String = UCase(Replace(Replace(Text, ":", ""), "-", ""))
        If hex.Length <> 12 Then Return ""
        Dim bytes(5) As Byte
        Try
            Dim i As Integer
            For i = 0 To 5
                bytes(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
            Next
        Catch ex As Exception
            Return ""
        End Try
        Dim m As String = FormatMac(bytes)
        If m = NoMac Then Return ""
        Return m
    End Function

    Private Shared Function FormatMac(ByVal Bytes() As Byte) As String
        If Bytes Is Nothing OrElse Bytes.Length <> 6 Then Return NoMac
        Return BitConverter.ToString(Bytes)
    End Function
End Class

''' <summary>
''' Wake-on-LAN.
''' </summary>
Public Class LanWaker
    Public Const WolPort As Integer = 9

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sends the magic packet (6 bytes FF, then the MAC 16 times) for Mac, given as 12 hex digits,
    ''' by UDP to port 9 of Address (e.g. a subnet's broadcast address or the computer's last known
    ''' address), or as a broadcast when Address is empty. Returns "Done" when it was sent,
    ''' otherwise the reason.
    ''' </summary>
    Public Shared Function SendWOL(ByVal Mac As String, Optional ByVal Address As String = "") As String
        Dim hex As String = Replace(Replace(Trim(Mac), "-", ""), ":", "")
        If hex.Length <> 12 Then Return "Invalid MAC address: " & Mac
        Dim macBytes(5) As Byte
        Try
            Dim i As Integer
            For i = 0 To 5
                macBytes(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
            Next
        Catch ex As Exception
            Return "Invalid MAC address: " & Mac
        End Try

        Dim packet(101) As Byte
        Dim n As Integer
        For n = 0 To 5
            packet(n) = &HFF
        Next
        For n = 0 To 15
            Array.Copy(macBytes, 0, packet, 6 + n * 6, 6)
        Next

        Dim client As UdpClient = Nothing
        Try
            client = New UdpClient
            client.EnableBroadcast = True
            Dim target As IPAddress = IPAddress.Broadcast
            If Address <> "" Then target = IPAddress.Parse(Trim(Address))
            client.Send(packet, packet.Length, New IPEndPoint(target, WolPort))
            Return "Done"
        Catch ex As Exception
            Return ex.Message
        Finally
            If client IsNot Nothing Then client.Close()
        End Try
    End Function
End Class
End Namespace
