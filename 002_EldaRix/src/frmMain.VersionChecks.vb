' Finds the version of the VNC server installed on a remote computer, opens remote shares, starts
' or stops the remote service, and launches a viewer connection. CheckVersion reads service
' ImagePath values from the remote LocalMachine registry and falls back to probing fixed folders
' over the c$ admin share. It turns a local path into a UNC path and stores the version, brand tag
' and path in per-computer ClientSettings keyed by host and group. ConnectToVNCManual picks the
' viewer, host and password from computer, group and global settings, and writes them into a
' per-computer temporary ini. It then runs the group's before-action and hands everything to
' frmConnectStatus. StartService and StopService block the caller by pumping messages until the
' service form hides.
Imports System.IO
Imports System.Threading
Imports System.Management
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports clsDll
Imports System.Net
Imports System.Windows
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.Security
Imports System.Diagnostics
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Drawing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "yoyo"
    ''' <summary>
    ''' Prompts only when Registered is False and DaysLeft is exactly 0. Answering Yes opens the
    ''' pricing page through the shell, and any failure to launch it is ignored.
    ''' </summary>
    Private Sub update2()
        Try
            If Registered = False Then

                If Registered = True Then
                    Exit Sub
                End If

                If DaysLeft = 0 Then
                    Dim reply As MsgBoxResult
                    reply = MsgBox("Trial period has expired. Would you like to see the pricing?", MsgBoxStyle.YesNo, "Selrolio VENM")

                    If reply = MsgBoxResult.Yes Then
                        Try
                            Process.Start("http://www.selrolio.com/vncscan/pricing.html")
                        Catch ee As Exception

                        End Try

                    End If
                End If

            End If
        Catch ee As Exception
            DW("Error getting updates " & ee.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Timer handler: while CheckUpdate is True, each tick starts a new thread named "auto" for
    ''' CheckForUpdate and does not wait for it. PS.Flush runs on every tick either way.
    ''' </summary>
    Private Sub CheckingUpdates(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles UpdateChecker.Elapsed
        If CheckUpdate = True Then
            Dim t As New Threading.Thread(AddressOf CheckForUpdate)
            t.Name = "auto"
            t.Start()
        End If
        PS.Flush()
    End Sub

#End Region

#Region "yo"
    ''' <summary>
    ''' Stops at the first source that yields a path. Settings are written only when a version
    ''' string was obtained. An empty Address returns at once, and the outer Catch swallows anything
    ''' else.
    ''' </summary>
    Private Sub CheckVersion(ByVal Address As String, ByVal HostName As String, ByVal Mygroup As String)
        Dim r As String = ""
        Dim R1 As RegistryKey
        Dim R2 As RegistryKey

        Dim VNCVer As String

        VNCVer = ""

        Try
            Select Case Address
                Case ""
                    Exit Sub
                Case Else
                    Try

                        ' Opening the remote hive needs remote registry access. On failure the
                        ' status bar shows the localized msg10 and the method exits, so nothing is
                        ' stored.
                        R2 = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Address)

                    Catch Notser As Exception
                        Dim ErrText As String = Notser.ToString
                        sp1.Text = GetLang("msg10")
                        VNCVer = "Access Denied"
                        Exit Sub
                    End Try

                    If VNCVer <> "Access Denied" Then

                        Try
                            ' OpenSubKey returns Nothing for a missing service, so GetValue throws
                            ' and r keeps its value; a Nothing r compares equal to "" in VB.
                            R1 = R2.OpenSubKey("SYSTEM\CurrentControlSet\Services\WinVNC")
                            r = R1.GetValue("ImagePath")
                        Catch e0 As Exception
                            Dim ErrText As String = e0.ToString
                        End Try


                        ' These three lookups run unconditionally, so a later key that exists
                        ' overwrites r. A tvnserver path wins over tvnservice, which wins over
                        ' WinVNC. A missing key throws before assignment and leaves r as it was.
                        Try
                            R1 = R2.OpenSubKey("SYSTEM\CurrentControlSet\Services\tvnservice")
                            r = R1.GetValue("ImagePath")
                        Catch e9 As Exception
                            Dim ErrText As String = e9.ToString
                        End Try

                        Try
                            R1 = R2.OpenSubKey("SYSTEM\CurrentControlSet\Services\tvnserver")
                            r = R1.GetValue("ImagePath")
                        Catch e9 As Exception
                            Dim ErrText As String = e9.ToString

                        End Try

                        ' The remaining two service keys are tried only when none of the first
                        ' three produced a path.
                        If r = "" Then
                            Try
                                R1 = R2.OpenSubKey("SYSTEM\CurrentControlSet\Services\WinVNC4")
                                r = R1.GetValue("ImagePath")
                            Catch e1 As Exception
                            End Try

                        End If

                        If r = "" Then
                            Try
                                R1 = R2.OpenSubKey("SYSTEM\CurrentControlSet\Services\winvnc.exe")
                                r = R1.GetValue("ImagePath")
                            Catch e2 As Exception
                            End Try

                        End If
                        ' The registry handle is closed here. The probes below go through the c$
                        ' admin share and need administrative access to the remote machine.
                        R2.Close()


                        ' Fixed install folders are probed in order. Each probe is guarded by r =
                        ' "", so the first hit stops the rest.
                        If r = "" Then
                            Try
                                If File.Exists("\\" & Address & "\c$\program files\orl\vnc\winvnc.exe") = True Then
                                    r = "\\" & Address & "\c$\program files\orl\vnc\winvnc.exe"
                                End If
                            Catch e3 As Exception
                            End Try

                        End If

                        If r = "" Then
                            Try
                                If File.Exists("\\" & Address & "\c$\program files\ultravnc\winvnc.exe") = True Then
                                    r = "\\" & Address & "\c$\program files\ultravnc\winvnc.exe"
                                End If
                            Catch e3 As Exception
                            End Try

                        End If

                        If r = "" Then
                            Try
                                If File.Exists("\\" & Address & "\c$\program files (x86)\ultravnc\winvnc.exe") = True Then
                                    r = "\\" & Address & "\c$\program files (x86)\ultravnc\winvnc.exe"
                                End If
                            Catch e3 As Exception
                            End Try

                        End If

                        If r = "" Then
                            Try
                                If File.Exists("\\" & Address & "\c$\program files\tigthvnc\tvnserver.exe") = True Then
                                    r = "\\" & Address & "\c$\program files\ultravnc\winvnc.exe"
                                End If
                            Catch e3 As Exception
                            End Try

                        End If

                        If r = "" Then
                            Try
                                If File.Exists("\\" & Address & "\c$\program files (x86)\tigthvnc\tvnserver.exe") = True Then
                                    r = "\\" & Address & "\c$\program files (x86)\ultravnc\tvnserver.exe"
                                End If
                            Catch e3 As Exception
                            End Try

                        End If

                        ' Normalises an ImagePath into a UNC path. Example: "C:\Program
                        ' Files\X\winvnc.exe" -service, with its quotes, loses " -service" and the
                        ' quotes. dd becomes "C", "C:" is removed, and r becomes
                        ' \\Address\C$\Program Files\X\winvnc.exe.
                        If r <> "" Then
                            r = Replace(r, " -service", "")
                            r = Replace(r, Chr(34), "")
                            r = Trim(r)

                            Dim dd As String = Microsoft.VisualBasic.Left(r, 1)
                            ' Paths found by the file probes already start with \\ and are kept as
                            ' they are.
                            If Microsoft.VisualBasic.Left(r, 2) <> "\\" Then
                                r = Replace(r, Microsoft.VisualBasic.Left(r, 2), "")
                                r = "\\" & Address & "\" & dd & "$" & r
                            End If

                            ' If the derived path does not exist, two fixed fallback locations are
                            ' tried in turn. If neither exists, VNCVer stays empty and nothing is
                            ' saved.
                            If File.Exists(r) = True Then
                                Dim myVersion As FileVersionInfo
                                Try
                                    myVersion = FileVersionInfo.GetVersionInfo(r)
                                Catch ev As Exception
                                    ' The three version-read failures report differently: this one
                                    ' logs through DW, the second shows the message in sp1, and
                                    ' the third clears sp1. All three exit without saving.
                                    DW("Could not get file info: " & ev.Message)
                                    sp1.Text = ""
                                    Exit Sub
                                End Try

                                ' ProductName followed by ProductVersion forms the string that the
                                ' brand detection below searches.
                                VNCVer = myVersion.ProductName & " " & myVersion.ProductVersion

                            Else
                                r = "\\" & Address & "\c$\Program Files\orl\vnc\winvnc.exe"
                                If File.Exists(r) = True Then
                                    Dim myVersion As FileVersionInfo
                                    Try
                                        myVersion = FileVersionInfo.GetVersionInfo(r)
                                    Catch ev As Exception

                                        sp1.Text = "Could not get file info: " & ev.Message
                                        Exit Sub
                                    End Try

                                    VNCVer = myVersion.ProductName & " " & myVersion.ProductVersion

                                Else
                                    r = "\\" & Address & "\c$\program files\realvnc\vnc4\winvnc4.exe"
                                    If File.Exists(r) = True Then
                                        Dim myVersion As FileVersionInfo
                                        Try
                                            myVersion = FileVersionInfo.GetVersionInfo(r)
                                        Catch ev As Exception

                                            sp1.Text = ""
                                            Exit Sub

                                        End Try

                                        VNCVer = myVersion.ProductName & " " & myVersion.ProductVersion

                                    End If

                                End If
                            End If
                        Else
                            ' No path was found by any method. The status names the host, and the
                            ' stored settings are left untouched.
                            sp1.Text = "VNC was not found as a service on the remote computer " & HostName
                            Exit Sub

                        End If
                    End If
            End Select

            ' Version, brand and path are saved under HostName and Mygroup. The CliSet instance is
            ' discarded afterwards.
            If VNCVer <> "" Then
                Dim CliSet As New VNCScanSettings.ClientSettings
                CliSet.VNCVersion(HostName, Mygroup) = VNCVer

                Try
                    ' The brand checks run in sequence and each match overwrites the last. A "vnc
                    ' server" match beats "tight", which beats "ultra". If none match, this call
                    ' leaves the brand unchanged.
                    If InStr(LCase(VNCVer), "ultra") <> 0 Then
                        CliSet.VNCBrand(HostName, Mygroup) = "ultra"
                    End If

                    If InStr(LCase(VNCVer), "tight") <> 0 Then
                        CliSet.VNCBrand(HostName, Mygroup) = "tight128"
                    End If
                    If InStr(LCase(VNCVer), "vnc server") <> 0 Then
                        CliSet.VNCBrand(HostName, Mygroup) = "realvnc4"
                    End If
                Catch ex As Exception
                End Try

                ' At this point r is the exact file whose version was read, whether the derived
                ' path or a fallback.
                CliSet.ServerPath(HostName, Mygroup) = r

                CliSet = Nothing
                Exit Sub
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Opens Explorer in tree view (/e) for each non-empty selected computer. The share part of the
    ''' path is the current thread's Name with "&amp;" removed. Example: a thread named "c$" opens
    ''' "\\pc\c$". A failed launch is ignored, so the remaining computers still open.
    ''' </summary>
    Private Sub BrowseRemoteDrive()

        Dim pc As String = ""
        Dim pcs() As String = GetSelectedComputers(True)
        Dim spawnIE As clsFileShares
        sp1.Text = ""
        Dim i As Integer
        Try

            If pcs.Length > 0 Then


                For i = 0 To UBound(pcs)
                    pc = pcs(i)
                    If pc <> "" Then

                        Try
                            spawnIE = New clsFileShares
                            spawnIE.Path = "explorer.exe"

                            spawnIE.Args = "/e,""\\" & pc & "\" & Replace(Threading.Thread.CurrentThread.Name, "&", "") & Chr(34)

                            spawnIE.Open()

                        Catch ee As Exception

                        End Try

                    End If
                Next

            End If

        Catch ee As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces MyfrmService with a fresh form, asks it to start the service, then spins on
    ''' Application.DoEvents until the form hides. The caller resumes only after the form closes,
    ''' while the UI stays responsive. Errors show the localized msg11 with the exception text.
    ''' </summary>
    Private Sub StartService(ByVal Computer As String)
        MyfrmService = New frmRemoteStart

        Try

            MyfrmService.Visible = True
            MyfrmService.StartService(Computer)

            While MyfrmService.Visible
                Application.DoEvents()
            End While

        Catch ex As Exception
            MsgBox(GetLang("msg11") & vbCrLf & ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Stop counterpart of StartService: the same blocking DoEvents loop, with errors reported
    ''' under msg12.
    ''' </summary>
    Private Sub StopService(ByVal Computer As String)
        MyfrmService = New frmRemoteStart

        Try


            MyfrmService.Visible = True
            MyfrmService.StopService(Computer)

            While MyfrmService.Visible
                Application.DoEvents()
            End While

        Catch ex As Exception
            MsgBox(GetLang("msg12") & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns VNCPath when that file exists. Otherwise it falls back to the bundled viewer under
    ''' ini.RootDrive and saves that path into both VNCPath and PS.VNCPath for later calls. It
    ''' returns "" when neither file exists.
    ''' </summary>
    Private Function FinalVNCPath() As String
        If File.Exists(VNCPath) = False Then
            If File.Exists(ini.RootDrive & "\FastPush\vnc7\Ultra\vncviewer.exe") = True Then
                VNCPath = ini.RootDrive & "\FastPush\vnc7\Ultra\vncviewer.exe"
                PS.VNCPath = ini.RootDrive & "\FastPush\vnc7\Ultra\vncviewer.exe"
                Return ini.RootDrive & "\FastPush\vnc7\Ultra\vncviewer.exe"
            Else
                Return ""
            End If

        Else
            Return VNCPath
        End If
    End Function

    Private Sub ConnectToVNCManual(ByVal ComputerName As String, ByVal GroupName As String)
        Dim MacAddress As String
        Dim ServerScale As Integer
        Dim Password As String, Port As String
        Dim x As Integer
        Dim Cmd As String, CmdString As String
        Dim ConnectStatus As frmConnectStatus
        Dim CliSet As VNCScanSettings.ClientSettings
        Dim Computer As String = ComputerName
        Dim VNCViewer As Object
        Dim Switches() As String
        Dim Args As String, ServerIP As String
        Dim SendWOL As Boolean
        Dim UseIP As Boolean = False

        CliSet = New VNCScanSettings.ClientSettings
        PS.Flush()
        UseIP = ShouldUseIP(Computer, GroupName)

        ' Viewer priority is the per-computer path, then the group path, then FinalVNCPath. A
        ' configured path only takes over if the file exists.
        VNCViewer = FinalVNCPath()
        If File.Exists(CliSet.ViewerPath(Computer, GroupName)) Then
            VNCViewer = CliSet.ViewerPath(Computer, GroupName)
        ElseIf File.Exists(GroupSettings.ViewerPath(GroupName)) Then
            VNCViewer = GroupSettings.ViewerPath(GroupName)
        End If

        ' The stored IP is used only when ShouldUseIP says so and the IP is neither empty nor the
        ' "..." value. Otherwise the computer name is the target.
        If UseIP = False Then
            CurrentServer = ComputerName
        ElseIf CliSet.IPAddress(Computer, GroupName) <> "" And CliSet.IPAddress(Computer, GroupName) <> "..." Then
            CurrentServer = CliSet.IPAddress(Computer, GroupName)
        Else
            CurrentServer = ComputerName
        End If

        If CurrentServer = "" Then
            MsgBox(GetLang("msg15"))
            Exit Sub
        End If

        ' An unanswered ping asks the user; answering No cancels the connection.
        If sPing(CurrentServer) = False Then
            If MsgBox("I can not ping " & CurrentServer & ".  Would you still like to connect?", MsgBoxStyle.YesNo, "Connecting to " & CurrentServer) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ServerIP = CliSet.IPAddress(Computer, GroupName)
        Password = CliSet.Password(Computer, GroupName)
        Port = CliSet.PortNum(Computer, GroupName)

        ' Password cascade: computer setting, then group setting, then PS.Password.
        If Password = "" Then
            Password = GroupSettings.Password(GroupName)
        End If
        If Password = "" Then
            Password = PS.Password
        End If

        Try
            Directory.CreateDirectory(ini.RootDrive & "temp")
            ' The ini is named after the stored computer name. If the directory or name step
            ' throws, tmpPath keeps its previous value.
            tmpPath = ini.RootDrive & "temp\" & CliSet.Computer(Computer, GroupName) & ".tmp"
        Catch ex As Exception
        End Try

        Try
            ' The old file is deleted so keys from an earlier connection do not carry into this
            ' one, since AddToINI writes into an existing file.
            If File.Exists(tmpPath) Then
                File.Delete(tmpPath)
            End If
        Catch
        End Try

        If CliSet.OverrideCommandLine(Computer, GroupName) Then
            ' Splitting on "-" makes each switch an options key with value 1. Example:
            ' "-viewonly-fullscreen" yields "", "viewonly" and "fullscreen". Any text before the
            ' first dash becomes the first element.
            Switches = Split(CliSet.CommandLine(Computer, GroupName), "-")
        Else
            Switches = Split(PS.Switches, "-")
        End If

        For x = 0 To UBound(Switches)
            Switches(x) = Replace(Switches(x), "-", "")
            ini.AddToINI("options", Switches(x), "1", tmpPath)
        Next

        ' UseDSM acts as three states. "true" uses the computer's plugin name plus .dsm in the
        ' viewer's folder, and "false" explicitly disables the plugin. Any other value defers to
        ' the group, which enables a fixed plugin file or writes nothing.
        Select Case LCase(CliSet.UseDSM(Computer, GroupName))
            Case "true"
                Dim DSMPlugin As String = CliSet.DSMPlugin(Computer, GroupName)
                ini.AddToINI("options", "DSMPlugin", Path.GetDirectoryName(VNCViewer) & "\" & DSMPlugin & ".dsm", tmpPath)
                ini.AddToINI("options", "UseDSMPlugin", "1", tmpPath)
            Case "false"
                ini.AddToINI("options", "UseDSMPlugin", "0", tmpPath)
            Case Else
                If GroupSettings.UseDSM(GroupName) Then
                    ini.AddToINI("options", "DSMPlugin", Path.GetDirectoryName(VNCViewer) & "\msrc4plugin_noreg.dsm", tmpPath)
                    ini.AddToINI("options", "UseDSMPlugin", "1", tmpPath)
                End If
        End Select

        ini.AddToINI("connection", "host", CurrentServer, tmpPath)
        ' The 5900 default is also what ConnectTo receives as the port.
        If Port = "" Then
            Port = "5900"
        End If
        ini.AddToINI("connection", "port", Port, tmpPath)

        ' With MS authentication the password is left out of the ini entirely.
        If CliSet.UseMSAuth(Computer, GroupName) = False Then
            ini.AddToINI("connection", "Password", Password, tmpPath)
        End If

        ' Proxy settings are written only when both host and port are configured for the group.
        If GroupSettings.ProxyHost(GroupName) <> "" And GroupSettings.ProxyPort(GroupName) <> "" Then
            ini.AddToINI("connection", "proxyhost", GroupSettings.ProxyHost(GroupName), tmpPath)
            ini.AddToINI("connection", "proxyport", GroupSettings.ProxyPort(GroupName), tmpPath)
            ini.AddToINI("options", "UseProxy", "1", tmpPath)
        End If

        ' The later checks overwrite earlier ones, so the highest checked scale item wins. A value
        ' of 0 means none is checked, and the key is omitted.
        If mnu11.Checked Then
            ServerScale = 1
        End If
        If mnu12.Checked Then
            ServerScale = 2
        End If
        If mnu13.Checked Then
            ServerScale = 3
        End If
        If mnu14.Checked Then
            ServerScale = 4
        End If
        If ServerScale > 0 Then
            ini.AddToINI("options", "ServerScale", CStr(ServerScale), tmpPath)
        End If

        CmdString = Chr(34) & VNCViewer & Chr(34) & " /config " & tmpPath
        ' Cmd is the group prefix plus the quoted viewer. With an empty prefix it starts with a
        ' space. Args points the viewer at the temporary config.
        Cmd = Trim(GroupSettings.Prefix(GroupName)) & " " & Chr(34) & VNCViewer & Chr(34)
        Args = " /config " & tmpPath
        SendWOL = GroupSettings.SendWOL(GroupName)

        ' The stored MAC is preferred; otherwise it is looked up from the stored IP when that IP
        ' is usable. If neither applies, MacAddress stays Nothing when passed to ConnectTo.
        If CliSet.Mac(Computer, GroupName) = "" Then
            Dim NetStuff As New clsNetwork.clsStuff
            If ServerIP <> "..." And ServerIP <> "" Then
                MacAddress = clsNetwork.clsStuff.GetMac(ServerIP)
            End If
        Else
            MacAddress = CliSet.Mac(Computer, GroupName)
        End If

        Try
            ' BeforeAction must match these strings exactly, and any other value does nothing.
            ' "Start VNC" authenticates with the stored IP and SelectedGroup before starting the
            ' service on CurrentServer. "Install VNC" opens a non-modal deploy form whose status
            ' text is routed to DeployText. Errors are swallowed so the connection still proceeds.
            Select Case GroupSettings.BeforeAction(GroupName)
                Case "Do Nothing"

                Case "Start VNC"
                    GlobalAuth(CliSet.IPAddress(Computer, GroupName), SelectedGroup)
                    Dim RemoteStart As New frmRemoteStart
                    RemoteStart.StartService(CurrentServer)

                Case "Install VNC"
                    Dim Computers As New ArrayList
                    Computers.Add(CliSet.IPAddress(Computer, GroupName))
                    Dim Deploy As New frmDeployVNC(Computers, "", GroupName)
                    AddHandler Deploy.StatusText, AddressOf DeployText
                    Deploy.Show()
                    Deploy.BringToFront()
                    Deploy.Focus()
                    Deploy.Select()
                    Deploy.TopMost = True
            End Select
        Catch ex As Exception
        End Try

        ConnectStatus = New frmConnectStatus
        ConnectStatus.Show()

        ' ConnectTo receives the computer name when no usable IP is stored.
        If ServerIP = "..." Or ServerIP = "" Then
            ServerIP = Computer
        End If

        ConnectStatus.ConnectTo(Cmd, Args, SendWOL, MacAddress, ServerIP, Port, GroupSettings.TimeOut(GroupName), tmpPath, GroupSettings.AfterAction(GroupName), GroupSettings.CheckConnection(GroupName), Computer, GroupSettings.AddLogEntry(GroupName), VNCViewer, GroupName)
    End Sub

    ''' <summary>
    ''' Receives StatusText events from the deploy form opened in ConnectToVNCManual and mirrors
    ''' them in the status bar.
    ''' </summary>
    Private Sub DeployText(ByVal Message As String)
        sp1.Text = Message
    End Sub

#End Region

End Class
