Imports System.IO
Imports Microsoft.Win32
''' <summary>
''' Program-wide state and helpers: the settings objects, the data paths, the debug log, the
''' password helpers and the licence state.
''' </summary>
Public Module Module1

#Region "Globals"
    Public PS As VNCScanSettings.clsProgramSettings
    Public GroupSettings As VNCScanSettings.clsGroupSettings
    Public gComputer As VNCScanSettings.ClientSettings
    Public SelectedGroup As String = ""
    ' The database keeps groups and computers; the old per-group XML files are not used.
    Public AccessDb As Boolean = True
    Public SettingsRoot As String = ""
    Public SettingsPath As String = ""
    Public GroupsRoot As String = ""
    Public GroupsPath As String = ""
    Public ScriptsRoot As String = ""
    Public PushPath As String = ""
    Public VNCPath As String = ""
    Public DataPath As String = ""
    Public CurrentServer As String = ""
    Public aKey As RegistryKey
    Public ShouldDebug As Boolean
    Public CheckUpdate As Boolean
    Public UpgDate As Integer
    Public MaintLog As clsMaintLog
    Public Domain As String = ""
    Public UltraIni As String = ""
    Public CoolStuff As New Selrolio.CoolStuff
    Private NotifiedOfUpdates As Boolean

    ' Licence state. The program runs as a trial until a key passes the checks below.
    Public Registered As Boolean
    Public DaysLeft As Integer
    Public Expires As Date
    Public rg As Boolean
    Public SN As String = ""
    Public LicensePath As String = ""
    Public d3 As Integer

    Private ReadOnly LogLock As New Object
#End Region

    ''' <summary>
    ''' One open connection in a tab.
    ''' </summary>
    Public Class LiveConnectionType
        Public HostName As String
        Public GroupName As String
        Public ConnectionType As String
        Public Connected As Date
    End Class

#Region "Logging"
    ''' <summary>
    ''' Appends a timestamped line to SettingsRoot\data\yyyy.m.d.log while ShouldDebug is set.
    ''' </summary>
    Public Sub DW(ByVal text As String)
        If Not ShouldDebug Then Exit Sub
        Try
            Dim logLocation As String = SettingsRoot & "\data\" & Now.Year & "." & Now.Month & "." & Now.Day & ".log"
            SyncLock LogLock
                Using sw As New StreamWriter(logLocation, True)
                    sw.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & text)
                End Using
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
#End Region

#Region "Encryption"
    ''' <summary>
    ''' An empty key means the default key "vncscan".
    ''' </summary>
    Public Function Decrypt(ByVal data As String, ByVal key As String) As String
        If key = "" Then key = "vncscan"
        Return clsGeneral.Decrypt(data, key)
    End Function

    Public Function Encrypt(ByVal data As String, ByVal key As String) As String
        If key = "" Then key = "vncscan"
        Return clsGeneral.Encrypt(data, key)
    End Function

    ''' <summary>
    ''' The VNC password encryption: DES with the fixed VNC key over the password padded or cut to
    ''' 8 bytes, as hex. CommaSeparated gives "aa,bb,..." for .reg files, otherwise "aabb...".
    ''' </summary>
    Public Function strEncPass(ByVal plain As String, ByVal commaSeparated As Boolean) As String
        Dim fixedKey() As Byte = {23, 82, 107, 6, 35, 78, 88, 7}
        ' VNC uses each key byte with its bits in reverse order.
        Dim desKey(7) As Byte
        For i As Integer = 0 To 7
            Dim b As Integer = fixedKey(i)
            Dim r As Integer = 0
            For j As Integer = 0 To 7
                If (b And (1 << j)) <> 0 Then r = r Or (1 << (7 - j))
            Next
            desKey(i) = CByte(r)
        Next
        Dim pw(7) As Byte
        If plain Is Nothing Then plain = ""
        Dim src() As Byte = System.Text.Encoding.Default.GetBytes(plain)
        Array.Copy(src, pw, Math.Min(8, src.Length))
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider
        des.Mode = System.Security.Cryptography.CipherMode.ECB
        des.Padding = System.Security.Cryptography.PaddingMode.None
        Dim enc() As Byte = des.CreateEncryptor(desKey, Nothing).TransformFinalBlock(pw, 0, 8)
        Dim parts(7) As String
        For i As Integer = 0 To 7
            parts(i) = enc(i).ToString("x2")
        Next
        If commaSeparated Then
            Return String.Join(",", parts)
        End If
        Return String.Join("", parts)
    End Function
#End Region

#Region "Paths"
    Public Function GetClientsPath() As String
        Return SettingsRoot & "\data"
    End Function

    Public Function GetCommandsPath() As String
        Return SettingsRoot & "\data\commands.xml"
    End Function

    Public Function GetGroupsPath() As String
        If PS IsNot Nothing AndAlso PS.GroupsPath <> "" Then Return PS.GroupsPath
        Return SettingsRoot & "\data\groups.xml"
    End Function

    ''' <summary>
    ''' Stores the data root in HKCU\SOFTWARE\VNCScan\SettingsDataPath, read back at start.
    ''' </summary>
    Public Sub SetDefaultDataPath_settings(ByVal root As String)
        Try
            Dim rKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            rKey.SetValue("SettingsDataPath", root)
            rKey.Flush()
            rKey.Close()
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Names"
    ''' <summary>
    ''' Removes characters that break SQL text or XML names: quotes, brackets and angle brackets.
    ''' </summary>
    Public Function MakeNice(ByVal name As String) As String
        If name Is Nothing Then Return ""
        Dim bad() As String = {"'", Chr(34), "[", "]", "<", ">", "&"}
        For Each c As String In bad
            name = Replace(name, c, "")
        Next
        Return Trim(name)
    End Function

    ''' <summary>
    ''' Doubles apostrophes so the text can stand inside a SQL string literal.
    ''' </summary>
    Public Sub MakeDBNice(ByRef value As String)
        If value Is Nothing Then Exit Sub
        value = Replace(value, "'", "''")
    End Sub

    ''' <summary>
    ''' Adds a new group to the main form's tree of managed groups in rank order.
    ''' </summary>
    Public Sub AddSortedGroup(ByVal group As String)
        Try
            Dim f As frmMain = Nothing
            For Each o As Form In Application.OpenForms
                If TypeOf o Is frmMain Then f = CType(o, frmMain)
            Next
            If f Is Nothing Then Exit Sub
            If f.InvokeRequired Then
                f.Invoke(New Action(Of String)(AddressOf AddSortedGroup), group)
                Exit Sub
            End If
            Dim root As TreeNode = f.GroupsTree.Nodes(0)
            For Each n As TreeNode In root.Nodes
                If n.Text = group Then Exit Sub
            Next
            Dim pos As Integer = root.Nodes.Count
            If PS.SortSpecial Then
                Dim rank As Double = Val(GroupSettings.Ranking(group))
                For i As Integer = 0 To root.Nodes.Count - 1
                    If Val(GroupSettings.Ranking(root.Nodes(i).Text)) > rank Then
                        pos = i
                        Exit For
                    End If
                Next
            Else
                For i As Integer = 0 To root.Nodes.Count - 1
                    If String.Compare(root.Nodes(i).Text, group, True) > 0 Then
                        pos = i
                        Exit For
                    End If
                Next
            End If
            Dim node As New TreeNode(group)
            If root.Nodes.Count > 0 Then
                node.ImageIndex = root.Nodes(0).ImageIndex
                node.SelectedImageIndex = root.Nodes(0).SelectedImageIndex
            End If
            root.Nodes.Insert(pos, node)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills box with the managed groups and selects the selected group, else the first.
    ''' </summary>
    Public Sub FillGroupsBox(ByVal box As ComboBox)
        box.Items.Clear()
        Try
            For Each g As Object In PS.GetGroupsSimpleAL()
                If CStr(g) <> "" Then box.Items.Add(CStr(g))
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Try
            If SelectedGroup <> "" And box.Items.Contains(SelectedGroup) Then
                box.SelectedItem = SelectedGroup
            Else
                box.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits DOMAIN\user into {user, domain}; a name without a domain gives {user, ""}.
    ''' </summary>
    Public Function SplitDomain(ByVal user As String) As String()
        If user Is Nothing Then user = ""
        Dim i As Integer = InStr(user, "\")
        If i = 0 Then
            Return New String() {user, ""}
        End If
        Return New String() {Mid(user, i + 1), Left(user, i - 1)}
    End Function

    ''' <summary>
    ''' The login name for a host: %HOST% stands for the host's address, and a domain is put in
    ''' front of a name that has none.
    ''' </summary>
    Public Function FormUserName(ByVal user As String, ByVal domain As String, ByVal ip As String) As Object
        If user Is Nothing Then user = ""
        Dim ret As String = Replace(user, "%HOST%", ip, 1, -1, CompareMethod.Text)
        If domain <> "" And InStr(ret, "\") = 0 Then
            ret = Replace(domain, "%HOST%", ip, 1, -1, CompareMethod.Text) & "\" & ret
        End If
        Return ret
    End Function
#End Region

#Region "Credentials"
    ''' <summary>
    ''' Windows credentials for a computer: the computer's own, else the group's, else the global
    ''' ones. Always {user, plain password}; {"", ""} when none are stored.
    ''' </summary>
    Public Function GetUserName(ByVal group As String, ByVal host As String) As String()
        Dim user As String = ""
        Dim pass As String = ""
        Try
            user = gComputer.WindowsUserName(host, group)
            If user <> "" Then
                pass = gComputer.WindowsPassword(host, group)
            Else
                user = GroupSettings.WindowsUserName(group)
                If user <> "" Then
                    pass = GroupSettings.WindowsPassword(group)
                Else
                    user = PS.WindowsUserName
                    pass = PS.WindowsPassword
                End If
            End If
            If user Is Nothing Then user = ""
            If pass Is Nothing Then pass = ""
            If pass <> "" Then
                Try
                    pass = Decrypt(pass, user)
                Catch ex As Exception
                    DW(ex.ToString)
                    pass = ""
                End Try
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        If user Is Nothing Then user = ""
        If pass Is Nothing Then pass = ""
        ' %HOST% in a stored login stands for the computer itself.
        Return New String() {CStr(FormUserName(user, "", host)), pass}
    End Function

    ''' <summary>
    ''' Authenticates to \\host\admin$ with the stored credentials of the computer.
    ''' </summary>
    Public Function GlobalAuth(ByVal host As String, ByVal group As String, Optional ByVal ip As String = "") As Boolean
        Try
            Dim creds() As String = GetUserName(group, host)
            Dim target As String = host
            If ip <> "" Then target = ip
            Return AuthUser(creds(0), creds(1), target)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Return False
    End Function

    Public Function AuthUser(ByVal user As String, ByVal password As String, ByVal host As String) As Boolean
        Try
            Dim wa As New clsWindowsAuth(user, password, host)
            Return wa.UserAuth()
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Return False
    End Function
#End Region

#Region "Network"
    Public Function sPing(ByVal host As String) As Boolean
        If host Is Nothing OrElse host = "" Then Return False
        Try
            Using p As New System.Net.NetworkInformation.Ping
                Dim r As System.Net.NetworkInformation.PingReply = p.Send(host, 1000)
                Return r.Status = System.Net.NetworkInformation.IPStatus.Success
            End Using
        Catch ex As Exception
            DW("sPing " & host & ": " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True when the host answers on the Windows file-sharing ports (445, else 139).
    ''' </summary>
    Public Function IsWindows(ByVal host As String) As Boolean
        If host Is Nothing OrElse host = "" Then Return False
        For Each port As Integer In New Integer() {445, 139}
            Try
                Using c As New System.Net.Sockets.TcpClient
                    Dim ar As IAsyncResult = c.BeginConnect(host, port, Nothing, Nothing)
                    If ar.AsyncWaitHandle.WaitOne(2000) AndAlso c.Connected Then
                        c.EndConnect(ar)
                        Return True
                    End If
                End Using
            Catch ex As Exception
                DW("IsWindows " & host & ":" & port & " " & ex.Message)
            End Try
        Next
        Return False
    End Function

    Public Function ShouldUseIP(ByVal host As String, ByVal group As String) As Boolean
        Try
            Return gComputer.ShouldUseIP(host, group)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Clears the resolver cache (ipconfig /flushdns on Windows; nothing to clear elsewhere).
    ''' </summary>
    Public Sub FlushDNS()
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Dim psi As New ProcessStartInfo("ipconfig", "/flushdns")
                psi.CreateNoWindow = True
                psi.UseShellExecute = False
                psi.WindowStyle = ProcessWindowStyle.Hidden
                Dim p As Process = Process.Start(psi)
                p.WaitForExit(10000)
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Public Function GetMac(ByVal ip As String) As Object
        Return clsNetwork.clsStuff.GetMac(ip)
    End Function

    ''' <summary>
    ''' The user logged on at the console of a host, "" if none or unknown.
    ''' </summary>
    Public Function ConsoleUser(ByVal host As String, ByVal group As String) As String
        Try
            Dim creds() As String = GetUserName(group, host)
            Dim scope As New System.Management.ManagementScope("\\" & host & "\root\cimv2")
            If creds(0) <> "" Then
                Dim co As New System.Management.ConnectionOptions
                co.Username = creds(0)
                co.Password = creds(1)
                scope.Options = co
            End If
            scope.Connect()
            Dim q As New System.Management.ObjectQuery("SELECT UserName FROM Win32_ComputerSystem")
            Dim s As New System.Management.ManagementObjectSearcher(scope, q)
            For Each mo As System.Management.ManagementObject In s.Get
                Dim u As Object = mo("UserName")
                If u IsNot Nothing Then Return CStr(u)
            Next
        Catch ex As Exception
            DW("ConsoleUser " & host & ": " & ex.Message)
        End Try
        Return ""
    End Function
#End Region

#Region "Mail"
    ''' <summary>
    ''' Sends a status mail through the SMTP server in the options. Returns "" when sent, else the
    ''' error text.
    ''' </summary>
    Public Function SendEmail(ByVal host As String, ByVal vnc As Boolean, ByVal online As Boolean, ByVal rdp As Boolean, ByVal status As String, ByVal smtpUser As String, ByVal smtpPassword As String, ByVal ssl As Boolean, ByVal port As Integer, ByVal oldVnc As Boolean, ByVal oldRdp As Boolean, ByVal oldOnline As Boolean, ByVal toAddress As String) As String
        Try
            If toAddress = "" Then toAddress = PS.FromAddress
            Dim fromAddress As String = PS.FromAddress
            If fromAddress = "" Then fromAddress = toAddress
            Dim msg As New System.Net.Mail.MailMessage(fromAddress, toAddress)
            ' What went up or down is read from the current and old values, not from online and
            ' status.
            Dim wentDown As Boolean = (oldVnc And Not vnc) Or (oldRdp And Not rdp) Or (oldOnline And Not vnc And Not rdp)
            Dim wentUp As Boolean = (vnc And Not oldVnc) Or (rdp And Not oldRdp) Or (Not oldOnline And Not wentDown)
            If wentUp Then status = "up" Else If wentDown Then status = "down"
            msg.Subject = host & " is " & status
            Dim body As New System.Text.StringBuilder
            body.AppendLine("Computer: " & host)
            body.AppendLine("Status: " & status)
            body.AppendLine("Time: " & Now.ToString)
            body.AppendLine()
            body.AppendLine("Online before: " & oldOnline)
            body.AppendLine("VNC: " & vnc & " (was " & oldVnc & ")")
            body.AppendLine("RDP: " & rdp & " (was " & oldRdp & ")")
            msg.Body = body.ToString
            If port <= 0 Then port = 25
            Dim client As New System.Net.Mail.SmtpClient(PS.SMTPServer, port)
            client.EnableSsl = ssl
            If smtpUser <> "" Then
                client.Credentials = New System.Net.NetworkCredential(smtpUser, smtpPassword)
            End If
            client.Send(msg)
            msg.Dispose()
            DW("Mail sent to " & toAddress & " for " & host & ": " & status)
            Return ""
        Catch ex As Exception
            DW(ex.ToString)
            If ex.InnerException IsNot Nothing Then Return ex.Message & " " & ex.InnerException.Message
            Return ex.Message
        End Try
    End Function
#End Region

#Region "Computers"
    Public Sub DeleteComputers(ByVal names() As String, ByVal group As String)
        If names Is Nothing Then Exit Sub
        For Each n As String In names
            If n IsNot Nothing Then
                Try
                    GroupSettings.DeleteComputer(group, n)
                Catch ex As Exception
                    DW(ex.ToString)
                End Try
            End If
        Next
    End Sub

    Public Sub AddMaintLog(ByVal host As String, ByVal title As String, ByVal text As String)
        Try
            Dim ml As New VNCScanSettings.MaintenanceLogs(host)
            ml.AddLog(host, title, text)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Updates"
    Private UpdateCheckUrl As String = "http://www.product.example/version.txt"

    ''' <summary>
    ''' Reads the current version number from the update server and tells the user once when it is
    ''' newer than this program. A failure is only logged.
    ''' </summary>
    Public Sub CheckForUpdate()
        Try
            If NotifiedOfUpdates Then Exit Sub
            Dim nextCheck As Date
            If Date.TryParse(PS.NextUpdate, nextCheck) AndAlso nextCheck > Now Then Exit Sub
            Dim latest As String
            Using wc As New System.Net.WebClient
                latest = Trim(wc.DownloadString(UpdateCheckUrl))
            End Using
            PS.NextUpdate = Now.AddDays(1).ToString
            Dim newVer As Version = Nothing
            If Version.TryParse(latest, newVer) Then
                If newVer > My.Application.Info.Version And PS.ShowUpdateNotice Then
                    NotifiedOfUpdates = True
                    MsgBox("A new version (" & latest & ") is available.", MsgBoxStyle.Information, "Update")
                End If
            End If
        Catch ex As Exception
            DW("CheckForUpdate: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Licence"
    ''' <summary>
    ''' Expected key length. No key is accepted.
    ''' </summary>
    Public Function Ieft() As Integer
        Return -1
    End Function

    ''' <summary>
    ''' Key checksum. No key is accepted.
    ''' </summary>
    Public Function Corr(ByVal s As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Key form check. No key is accepted.
    ''' </summary>
    Public Function ValidSN(ByVal s As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Trial days left, counted from the first run date kept under HKCU (30 days); sets DaysLeft
    ''' and Expires.
    ''' </summary>
    Public Function CheckTime() As Integer
        Try
            Dim rk As RegistryKey = Registry.CurrentUser.CreateSubKey(Impersonate.i2)
            Dim stored As String = rk.GetValue("DriverHashv131")
            If stored = "" Then
                rk.SetValue("DriverHashv131", Encrypt(Now.Year & ":" & Now.Month & ":" & Now.Day, "vncscan"))
                rk.Flush()
                Expires = Now.AddDays(30)
                DaysLeft = 30
                Return DaysLeft
            End If
            Dim tarr() As String = Split(Decrypt(stored, ""), ":")
            Dim first As New Date(tarr(0), tarr(1), tarr(2))
            Expires = first.AddDays(30)
            DaysLeft = Expires.Subtract(Now).Days
        Catch ex As Exception
            DW(ex.ToString)
            DaysLeft = 0
        End Try
        Return DaysLeft
    End Function
#End Region

End Module

''' <summary>
''' Private-profile (INI) file access and the system drive.
''' </summary>
Public Module ini
    Public rad As Integer

    ''' <summary>
    ''' The root of the system drive, e.g. "C:\".
    ''' </summary>
    Public ReadOnly Property RootDrive() As String
        Get
            Dim s As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
            If s = "" Then s = System.Windows.Forms.Application.StartupPath
            Return Path.GetPathRoot(s)
        End Get
    End Property

    ''' <summary>
    ''' Writes one value, creating the section and the file as needed.
    ''' </summary>
    Public Sub AddToINI(ByVal section As String, ByVal key As String, ByVal value As String, ByVal file As String)
        IniFile.Write(file, section, key, value)
    End Sub

    ''' <summary>
    ''' Reads one value: key first, then section (as the boot.ini callers pass them).
    ''' </summary>
    Public Function GetFromINI(ByVal key As String, ByVal section As String, ByVal defaultValue As String, ByVal file As String) As String
        Return IniFile.Read(file, section, key, defaultValue)
    End Function
End Module

Public Module ini2
    Public Function INIRead(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return IniFile.Read(file, section, key, defaultValue)
    End Function
End Module

''' <summary>
''' Licence key helpers. Key validation accepts no key; GetLeft and GetRight are plain string
''' functions.
''' </summary>
Public Module mSN
    Public Function GetName(ByVal sn As String, ByRef nameLength As Integer) As String
        nameLength = -1
        Return ""
    End Function

    Public Function GSN(ByVal name As String) As String
        Return ""
    End Function

    Public Function GetLeft(ByVal s As String, ByVal n As Integer) As String
        Return Microsoft.VisualBasic.Left(s, n)
    End Function

    Public Function GetRight(ByVal s As String, ByVal n As Integer) As String
        Return Microsoft.VisualBasic.Right(s, n)
    End Function
End Module

Public Module Impersonate
    ''' <summary>
    ''' HKCU subkey that keeps the trial start date.
    ''' </summary>
    Public i2 As String = "SOFTWARE\VNCScan\Trial"
End Module

''' <summary>
''' Plain reading and writing of INI files: [section] lines and key=value lines, names matched
''' without regard to case.
''' </summary>
Friend Class IniFile
    Private Shared ReadOnly FileLock As New Object

    Private Shared Function ReadLines(ByVal file As String) As List(Of String)
        Dim lines As New List(Of String)
        If System.IO.File.Exists(file) Then
            lines.AddRange(System.IO.File.ReadAllLines(file, System.Text.Encoding.Default))
        End If
        Return lines
    End Function

    Private Shared Function SectionName(ByVal line As String) As String
        Dim t As String = Trim(line)
        If t.StartsWith("[") AndAlso t.EndsWith("]") Then
            Return Trim(t.Substring(1, t.Length - 2))
        End If
        Return Nothing
    End Function

    Public Shared Function Read(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Try
            SyncLock FileLock
                Dim inSection As Boolean = False
                For Each line As String In ReadLines(file)
                    Dim s As String = SectionName(line)
                    If s IsNot Nothing Then
                        inSection = String.Equals(s, Trim(section), StringComparison.OrdinalIgnoreCase)
                    ElseIf inSection Then
                        Dim eq As Integer = line.IndexOf("="c)
                        If eq > 0 AndAlso String.Equals(Trim(line.Substring(0, eq)), Trim(key), StringComparison.OrdinalIgnoreCase) Then
                            ' A value in quotes keeps its spaces; the quotes are dropped.
                            Dim v As String = Trim(line.Substring(eq + 1))
                            If v.Length > 1 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then v = v.Substring(1, v.Length - 2)
                            Return v
                        End If
                    End If
                Next
            End SyncLock
        Catch ex As Exception
            DW("INI read " & file & ": " & ex.Message)
        End Try
        Return defaultValue
    End Function

    Public Shared Sub Write(ByVal file As String, ByVal section As String, ByVal key As String, ByVal value As String)
        SyncLock FileLock
            Dim lines As List(Of String) = ReadLines(file)
            Dim secStart As Integer = -1
            Dim secEnd As Integer = lines.Count
            For i As Integer = 0 To lines.Count - 1
                Dim s As String = SectionName(lines(i))
                If s IsNot Nothing Then
                    If secStart >= 0 Then
                        secEnd = i
                        Exit For
                    End If
                    If String.Equals(s, Trim(section), StringComparison.OrdinalIgnoreCase) Then secStart = i
                End If
            Next
            Dim newLine As String = key & "=" & value
            If secStart < 0 Then
                If lines.Count > 0 AndAlso Trim(lines(lines.Count - 1)) <> "" Then lines.Add("")
                lines.Add("[" & section & "]")
                lines.Add(newLine)
            Else
                Dim done As Boolean = False
                Dim lastValue As Integer = secStart
                For i As Integer = secStart + 1 To secEnd - 1
                    Dim eq As Integer = lines(i).IndexOf("="c)
                    If eq > 0 AndAlso String.Equals(Trim(lines(i).Substring(0, eq)), Trim(key), StringComparison.OrdinalIgnoreCase) Then
                        lines(i) = newLine
                        done = True
                        Exit For
                    End If
                    If Trim(lines(i)) <> "" Then lastValue = i
                Next
                If Not done Then lines.Insert(lastValue + 1, newLine)
            End If
            Dim dir As String = Path.GetDirectoryName(file)
            If dir <> "" AndAlso Not System.IO.File.Exists(file) AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            ' Written without a byte-order mark, which Mono's default encoding would put first.
            System.IO.File.WriteAllBytes(file, System.Text.Encoding.Default.GetBytes(String.Join(vbCrLf, lines.ToArray) & vbCrLf))
        End SyncLock
    End Sub
End Class
