' Stand-in for System.Management (WMI; not implemented on Mono). It answers for this machine from the real system
' (/proc, /etc/os-release, network interfaces, dpkg, the stand-in services); Reboot and Win32Shutdown are recorded
' in the state folder's wmi.log, never carried out. Any other host fails as an unreachable Windows host does.
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace System.Management
    Public Class ManagementPath
        Public Property Path As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal path As String)
            Me.Path = path
        End Sub
    End Class

    Public Class ConnectionOptions
        Public Property Username As String
        Public Property Password As String
    End Class

    Public Class ManagementScope
        Public Property Path As ManagementPath
        Public Property Options As ConnectionOptions
        Public Sub New(ByVal path As String)
            Me.New(New ManagementPath(path))
        End Sub
        Public Sub New(ByVal path As String, ByVal options As ConnectionOptions)
            Me.New(New ManagementPath(path))
            Me.Options = options
        End Sub
        Public Sub New(ByVal path As ManagementPath)
            Me.Path = path
            Options = New ConnectionOptions
        End Sub

        ''' <summary>The host part of \\host\root\cimv2.</summary>
        Friend ReadOnly Property Host As String
            Get
                Dim p As String = If(Path Is Nothing OrElse Path.Path Is Nothing, "", Path.Path)
                If Not p.StartsWith("\\") Then Return "."
                Return p.Substring(2).Split("\"c)(0)
            End Get
        End Property

        Public Sub Connect()
            If Not StandIn.IsThisMachine(Host) Then Throw New COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", &H800706BA)
        End Sub
    End Class

    Public Class ObjectQuery
        Public Property QueryString As String
        Public Sub New(ByVal query As String)
            QueryString = query
        End Sub
    End Class

    Public Class SelectQuery
        Inherits ObjectQuery
        Public Sub New(ByVal query As String)
            MyBase.New(query)
        End Sub
    End Class

    Public Class PropertyData
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class PropertyDataCollection
        Implements IEnumerable(Of PropertyData)
        Private ReadOnly mItems As New List(Of PropertyData)
        Default Public ReadOnly Property Item(ByVal name As String) As PropertyData
            Get
                For Each p As PropertyData In mItems
                    If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Throw New ManagementException("Not found")
            End Get
        End Property
        Friend Sub Add(ByVal name As String, ByVal value As Object)
            mItems.Add(New PropertyData With {.Name = name, .Value = value})
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of PropertyData) Implements IEnumerable(Of PropertyData).GetEnumerator
            Return mItems.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    Public Class ManagementException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ObjectGetOptions
    End Class

    ''' <summary>A WMI class on a host, for its static methods (Win32_Process.Create).</summary>
    Public Class ManagementClass
        Inherits ManagementObject
        Private ReadOnly mScope As ManagementScope
        Public Sub New(ByVal scope As ManagementScope, ByVal path As ManagementPath, ByVal options As ObjectGetOptions)
            MyBase.New(path.Path)
            mScope = scope
        End Sub
        Public Overrides Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            mScope.Connect()
            Return MyBase.InvokeMethod(methodName, args)
        End Function
    End Class

    Public Class ManagementObject
        Implements IDisposable
        Private ReadOnly mClass As String
        Public ReadOnly Property Properties As New PropertyDataCollection

        Friend Sub New(ByVal className As String)
            mClass = className
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Properties(name).Value
            End Get
        End Property

        Public Function GetPropertyValue(ByVal name As String) As Object
            Return Properties(name).Value
        End Function

        Public Overridable Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            Return Wmi.Invoke(mClass, Me, methodName, args)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable
        Private ReadOnly mItems As List(Of ManagementObject)
        Friend Sub New(ByVal items As List(Of ManagementObject))
            mItems = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Implements IDisposable
        Public Property Scope As ManagementScope
        Public Property Query As ObjectQuery
        Public Sub New(ByVal query As String)
            Me.New(New ManagementScope("\\.\root\cimv2"), New ObjectQuery(query))
        End Sub
        Public Sub New(ByVal scope As String, ByVal query As String)
            Me.New(New ManagementScope(scope), New ObjectQuery(query))
        End Sub
        Public Sub New(ByVal scope As ManagementScope, ByVal query As ObjectQuery)
            Me.Scope = scope
            Me.Query = query
        End Sub

        ''' <summary>Runs "SELECT … FROM class [WHERE prop = value [AND …]]" against this machine.</summary>
        Public Function [Get]() As ManagementObjectCollection
            Scope.Connect()
            Dim m As Match = Regex.Match(Query.QueryString, "^\s*select\s+.+?\s+from\s+(\w+)(?:\s+where\s+(.+))?$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ManagementException("Invalid query")
            Dim result As New List(Of ManagementObject)
            For Each o As ManagementObject In Wmi.Instances(m.Groups(1).Value)
                If Wmi.Matches(o, m.Groups(2).Value) Then result.Add(o)
            Next
            Return New ManagementObjectCollection(result)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Module Wmi
        Friend Function Matches(ByVal o As ManagementObject, ByVal where As String) As Boolean
            If String.IsNullOrEmpty(where) Then Return True
            For Each cond As String In Regex.Split(where, "\s+and\s+", RegexOptions.IgnoreCase)
                Dim c As Match = Regex.Match(cond.Trim(), "^(\w+)\s*=\s*'?([^']*)'?$")
                If Not c.Success Then Throw New ManagementException("Invalid query")
                Dim v As Object = o(c.Groups(1).Value)
                Dim text As String = If(TypeOf v Is Boolean, If(CBool(v), "1", "0"), Convert.ToString(v))
                If Not String.Equals(text, c.Groups(2).Value, StringComparison.OrdinalIgnoreCase) AndAlso
                   Not (TypeOf v Is Boolean AndAlso String.Equals(c.Groups(2).Value, v.ToString(), StringComparison.OrdinalIgnoreCase)) Then Return False
            Next
            Return True
        End Function

        Friend Function Instances(ByVal className As String) As List(Of ManagementObject)
            Select Case className.ToLowerInvariant()
                Case "win32_process" : Return Processes()
                Case "win32_operatingsystem" : Return OperatingSystem()
                Case "win32_networkadapterconfiguration" : Return Adapters()
                Case "win32_service" : Return Services()
                Case "win32_product" : Return Products()
                Case "win32_computersystem" : Return ComputerSystem()
                Case Else : Throw New ManagementException("Invalid class")
            End Select
        End Function

        Private Function NewObject(ByVal className As String, ByVal ParamArray props As Object()) As ManagementObject
            Dim o As New ManagementObject(className)
            For i As Integer = 0 To props.Length - 1 Step 2
                o.Properties.Add(CStr(props(i)), props(i + 1))
            Next
            Return o
        End Function

        Private Function StatusField(ByVal pid As String, ByVal field As String) As String
            For Each line As String In File.ReadAllLines("/proc/" & pid & "/status")
                If line.StartsWith(field & ":") Then Return line.Substring(field.Length + 1).Trim()
            Next
            Return ""
        End Function

        Private Function Processes() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each dir As String In Directory.GetDirectories("/proc")
                Dim pid As String = Path.GetFileName(dir)
                If Not pid.All(AddressOf Char.IsDigit) Then Continue For
                Try
                    Dim exe As String = File.ReadAllText(dir & "/cmdline").Split(ControlChars.NullChar)(0)
                    Dim kb As String = StatusField(pid, "VmRSS").Split(" "c)(0)
                    list.Add(NewObject("Win32_Process", "Name", File.ReadAllText(dir & "/comm").Trim(), "ProcessId", CUInt(pid),
                                       "PageFileUsage", CUInt(If(kb = "", "0", kb)), "ExecutablePath", exe))
                Catch ex As IOException
                Catch ex As UnauthorizedAccessException
                End Try
            Next
            Return list
        End Function

        Private Function OsRelease() As String
            For Each line As String In File.ReadAllLines("/etc/os-release")
                If line.StartsWith("PRETTY_NAME=") Then Return line.Substring(12).Trim(""""c)
            Next
            Return "Linux"
        End Function

        Private Function OperatingSystem() As List(Of ManagementObject)
            Return New List(Of ManagementObject) From {NewObject("Win32_OperatingSystem", "Caption", OsRelease(),
                "Version", File.ReadAllText("/proc/sys/kernel/osrelease").Trim(), "CSName", Environment.MachineName)}
        End Function

        Private Function Adapters() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim ips = nic.GetIPProperties().UnicastAddresses.Where(Function(a) a.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork).Select(Function(a) a.Address.ToString()).ToArray()
                Dim mac As String = String.Join(":", nic.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
                list.Add(NewObject("Win32_NetworkAdapterConfiguration", "Description", nic.Name, "IPEnabled", ips.Length > 0 AndAlso nic.OperationalStatus = OperationalStatus.Up,
                                   "IPAddress", If(ips.Length > 0, ips, Nothing), "MACAddress", If(mac = "", Nothing, mac)))
            Next
            Return list
        End Function

        Private Function Services() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each p In ServiceProcess.ServiceController.ReadStates(".")
                list.Add(NewObject("Win32_Service", "Name", p.Key, "DisplayName", p.Key, "State", p.Value, "Started", p.Value = "Running"))
            Next
            Return list
        End Function

        Private Function Products() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            Dim psi As New ProcessStartInfo("dpkg-query", "-W ""-f=${Package}\t${Version}\t${Maintainer}\n""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using p As Process = Process.Start(psi)
                For Each line As String In p.StandardOutput.ReadToEnd().Split(ControlChars.Lf)
                    Dim f As String() = line.Split(ControlChars.Tab)
                    If f.Length = 3 Then list.Add(NewObject("Win32_Product", "Name", f(0), "Version", f(1), "Vendor", f(2)))
                Next
            End Using
            Return list
        End Function

        Private Function ComputerSystem() As List(Of ManagementObject)
            Return New List(Of ManagementObject) From {NewObject("Win32_ComputerSystem", "Name", Environment.MachineName,
                "UserName", Environment.UserDomainName & "\" & Environment.UserName, "Domain", Environment.UserDomainName)}
        End Function

        Private Function UserOf(ByVal pid As String) As String
            Dim uid As String = StatusField(pid, "Uid").Split(ControlChars.Tab)(0)
            For Each line As String In File.ReadAllLines("/etc/passwd")
                Dim f As String() = line.Split(":"c)
                If f.Length > 2 AndAlso f(2) = uid Then Return f(0)
            Next
            Return uid
        End Function

        Friend Function Invoke(ByVal className As String, ByVal o As ManagementObject, ByVal method As String, ByVal args As Object()) As Object
            Select Case className.ToLowerInvariant() & "." & method.ToLowerInvariant()
                Case "win32_process.getowner"
                    Try
                        args(0) = UserOf(CStr(o("ProcessId")))
                        args(1) = Environment.MachineName
                        Return 0UI
                    Catch ex As IOException
                        Return 8UI
                    End Try
                Case "win32_process.create"
                    ' The command line runs here through the shell, with the stand-in programs on PATH.
                    Dim psi As New ProcessStartInfo("/bin/sh") With {.UseShellExecute = False}
                    psi.Arguments = "-c '" & CStr(args(0)).Replace("'", "'\''") & "'"
                    Dim p As Process = Process.Start(psi)
                    If args.Length > 3 Then args(3) = CUInt(p.Id)
                    Return 0UI
                Case "win32_process.terminate"
                    Try
                        Process.GetProcessById(CInt(o("ProcessId"))).Kill()
                        Return 0UI
                    Catch ex As Exception
                        Return 2UI
                    End Try
                Case "win32_operatingsystem.reboot", "win32_operatingsystem.win32shutdown", "win32_operatingsystem.shutdown"
                    StandIn.Record("wmi.log", method & " " & String.Join(" ", If(args, New Object() {}).Select(Function(a) Convert.ToString(a))))
                    Return 0UI
                Case "win32_service.startservice", "win32_service.stopservice"
                    Dim running As Boolean = method.ToLowerInvariant() = "startservice"
                    ServiceProcess.ServiceController.SetState(".", CStr(o("Name")), If(running, ServiceProcess.ServiceControllerStatus.Running, ServiceProcess.ServiceControllerStatus.Stopped))
                    Return 0UI
                Case Else
                    Throw New ManagementException("Invalid method")
            End Select
        End Function
    End Module
End Namespace
