' Launches a VNC viewer for each selected or named computer. Credentials are resolved through a
' host, then group, then program-wide fallback chain. The viewer executable and target address are
' chosen per host, and a per-server temporary config file of options and connection settings is
' written. The resulting command line goes to a status form that performs the connection.
' VNCLoginSettings supplies the password that ConnectToVNCOld encodes into that file. The form
' fields CurrentServer and tmpPath are reassigned for each host before its config file is written,
' while the ConnectToVNC overloads route to ConnectToVNCNew.
#Region "Imports"
Imports System
Imports System.IO
Imports System.Collections
Imports System.Windows.Forms
Imports System.Management
Imports System.Web
Imports ActiproSoftware.Wizard
Imports Microsoft.Win32
Imports System.Net.Sockets
Imports System.Net
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports clsNetwork
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar
Imports PureComponents.EntrySet
Imports ActiproSoftware.Windows.Forms
Imports Ascend
Imports Ascend.Windows.Forms
Imports System.Net.NetworkInformation
Imports selrolio.SelectAdContainerDialog
Imports System.Timers
#End Region
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the first usable credentials, looking at the host, then the group, then the PS
    ''' settings. At each level a Windows logon needs both a name and a decrypted password, and a
    ''' plain VNC logon needs a non-empty decrypted password; otherwise the next level is tried.
    ''' Decryption errors are swallowed, so a bad stored value behaves like a missing one.
    ''' </summary>
    Private Function VNCLoginSettings(ByVal hostname As String, ByVal groupname As String) As VNCLogin
        Dim Temp As String
        Dim Pass As String
        Dim Ret As New VNCLogin
        Ret.UseMsLogin = False
        If gComputer.UseWindowsLogon(hostname, groupname) Then
            Temp = gComputer.msLoginName(hostname, groupname)
            Try
                ' The Windows password is decrypted with the login name as key, so a stored
                ' password only decrypts with the name it was saved under.
                Pass = Decrypt(gComputer.msLoginPassword(hostname, groupname), Temp)
            Catch ex As Exception

            End Try
            ' If Decrypt threw, Pass is Nothing, and VB compares Nothing equal to "", so that case
            ' falls through to the group level like an empty password.
            If Temp <> "" And Pass <> "" Then
                Ret.Username = Temp
                Ret.Password = Pass
                Ret.UseMsLogin = True
                Return Ret
            End If
        Else
            'Check hostname password
            If gComputer.Password(hostname, groupname) <> "" Then
                Try
                    ' Host and PS level VNC passwords share the same fixed key, unlike Windows
                    ' passwords, which are keyed by user name.
                    Ret.Password = Decrypt(gComputer.Password(hostname, groupname), "vncscan")
                Catch ex As Exception

                End Try
            End If
            Ret.UseMsLogin = False
            ' An empty password means the host has no VNC password of its own, so the group is
            ' consulted next.
            If Ret.Password <> "" Then
                Return Ret
            End If
        End If
        'Now we check group
        If GroupSettings.UseWindowsLogon(groupname) Then
            Temp = GroupSettings.msLoginName(groupname)
            Try
                Pass = Decrypt(GroupSettings.msLoginPassword(groupname), Temp)
            Catch ex As Exception

            End Try
            If Temp <> "" And Pass <> "" Then
                ' A group login may contain %HOST%, e.g. "%HOST%/admin" for host PC7 becomes
                ' "PC7\admin", with slashes normalised to the backslash domain form.
                Temp = Replace(Temp, "%HOST%", hostname)
                Temp = Replace(Temp, "/", "\")

                ' Both branches set UseMsLogin to True, so a name with or without a domain part is
                ' treated the same.
                If InStr(Temp, "\") = 0 Then
                    Ret.UseMsLogin = True
                Else
                    Ret.UseMsLogin = True
                End If
                Ret.Username = Temp
                Ret.Password = Pass
                Return Ret
            End If
        Else
            'Check group password
            Dim gProfPass As String = GroupSettings.Password(groupname)
            Try
                If gProfPass <> "" Then
                    ' A failed decrypt leaves Ret.Password empty, which sends the lookup on to the
                    ' program-wide settings.
                    Ret.Password = Decrypt(gProfPass, "")
                End If
            Catch ex As Exception

            End Try
            If Ret.Password <> "" Then
                Return Ret
            End If
        End If
        ' Last fallback: the program-wide PS settings.
        If PS.UseWindowsLogon = True Then
            Temp = PS.msLoginName
            Try

                Pass = Decrypt(PS.msLoginPassword, Temp)
            Catch ex As Exception

            End Try
            If Temp <> "" And Pass <> "" Then
                Ret.Username = Temp
                Ret.Password = Pass
                Ret.UseMsLogin = True
                Return Ret
            End If
        Else
            Try
                ' If this decrypt fails, Ret is returned with an empty password and UseMsLogin
                ' False.
                Ret.Password = Decrypt(PS.Password, "vncscan")
            Catch ex As Exception

            End Try
        End If
        ' Also reached when the PS Windows logon lacks a name or password, in which case Ret
        ' carries no credentials.
        Return Ret
    End Function
    ''' <summary>
    ''' With an empty computer name the selected list items are used, in the currently selected
    ''' group.
    ''' </summary>
    Private Sub ConnectToVNC(ByVal ViewOnly As Boolean)
        ConnectToVNC(ViewOnly, False, "", SelectedGroup)
    End Sub
    ''' <summary>
    ''' For each target host: pick viewer and address, check reachability, build the temp config
    ''' file from login, DSM, switch, proxy and scale settings, run any before-action, then hand
    ''' everything to frmConnectStatusOld.
    ''' </summary>
    Private Sub ConnectToVNCOld(ByVal ViewOnly As Boolean, ByVal ThumbNail As Boolean, ByVal ComputerName As String, ByVal GroupName As String)
        Dim Pass As String
        Dim EncPass As String
        Dim IPAddy As String
        Dim PortNum As String
        Dim ScaleNum As Integer
        Dim Item As ListViewItem
        sp1.Text = "Connecting to " & ComputerName & "..."
        If GroupName = "" Then
            GroupName = SelectedGroup
        End If
        DW("Running Standard VNC Authentication method")
        Dim Hosts(,) As String
        If ComputerName = "" Then
            ' Nothing selected and no name given: return without doing anything.
            If lstClients.SelectedItems.Count < 1 Then
                Exit Sub
            End If
            Hosts = GetSelComputers(False)
        Else
            ' ReDim (1, 3) makes two rows; row 1 keeps a Nothing name and is skipped by the empty
            ' check in the loop.
            ReDim Hosts(1, 3)
            ' For an IP, the host name is looked up from it and the IP is kept in column 1 with a
            ' flag of 1 in column 2; a plain name gets zeros there.
            If IsValidIP(ComputerName) Then
                Hosts(0, 0) = GroupSettings.GetHostNameFromIP(ComputerName, GroupName)
                Hosts(0, 1) = ComputerName
                Hosts(0, 2) = 1
            Else
                Hosts(0, 0) = ComputerName
                Hosts(0, 1) = 0
                Hosts(0, 2) = 0
            End If
        End If

        Dim WinVNCEXE

        ' UBound on a 2-D array gives the first dimension, so this walks the host rows.
        For i As Integer = 0 To UBound(Hosts)
            If Not Hosts(i, 0) = "" Then
                Dim UseIP As Boolean = False

                Dim TemporaryHostName As String = Hosts(i, 0)
                PS.Flush()
                'Check if we should use the IP
                UseIP = ShouldUseIP(TemporaryHostName, GroupName)
                ' Default viewer, overridden by the host's custom path if that file exists, else
                ' by the group's path if that file exists; a configured path to a missing file is
                ' ignored.
                WinVNCEXE = FinalVNCPath()

                'Check to see if host has a custom path and if file is there
                If File.Exists(gComputer.ViewerPath(TemporaryHostName, GroupName)) Then

                    WinVNCEXE = gComputer.ViewerPath(TemporaryHostName, GroupName)
                    'Check to see if group has a custom path and if file is there
                ElseIf File.Exists(GroupSettings.ViewerPath(GroupName)) Then

                    WinVNCEXE = GroupSettings.ViewerPath(GroupName)
                End If

                ' The host name is used unless ShouldUseIP says otherwise and the stored IP is
                ' valid; "" and "..." are treated as no IP.
                If UseIP = False Then
                    CurrentServer = TemporaryHostName
                Else
                    If Not gComputer.IPAddress(TemporaryHostName, GroupName) = "" And Not gComputer.IPAddress(TemporaryHostName, GroupName) = "..." Then
                        If IsValidIP(gComputer.IPAddress(TemporaryHostName, GroupName)) Then
                            CurrentServer = gComputer.IPAddress(TemporaryHostName, GroupName)
                        Else
                            CurrentServer = TemporaryHostName
                        End If

                    Else
                        CurrentServer = TemporaryHostName
                    End If

                End If

                ' An empty target or a refused connect after a failed ping exits the whole sub, so
                ' the remaining hosts are not processed.
                If CurrentServer = "" Then
                    MsgBox("You selection did not have a valid hostname or IP address!")
                    Exit Sub
                End If

                If sPing(CurrentServer) = False Then
                    If MsgBox("Can not ping. Would you still like to connect to " & CurrentServer, MsgBoxStyle.YesNo, CurrentServer) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                ' The raw stored IP, which may be invalid; it drives the MAC lookup and is
                ' replaced by the host name before the hand-off.
                IPAddy = gComputer.IPAddress(TemporaryHostName, GroupName)
                'Get login settings
                Dim lSettings As VNCLogin = VNCLoginSettings(TemporaryHostName, GroupName)
                'Get the Pass and other info

                'Get the password for this host

                Try

                    EncPass = strEncPass(lSettings.Password, False)

                Catch ex As Exception

                End Try

                ' No stored port means the standard VNC port 5900.
                PortNum = gComputer.PortNum(TemporaryHostName, GroupName)
                If PortNum = "" Then
                    PortNum = "5900"
                End If
                Try
                    ' The config is named after the target server in the app's user data folder;
                    ' deleting it first keeps values from an earlier connection to the same server
                    ' out of the new file.
                    tmpPath = Application.UserAppDataPath & "\" & CurrentServer & ".tmp"

                    If File.Exists(tmpPath) Then
                        File.Delete(tmpPath)
                    End If
                Catch ex As Exception

                End Try
                ' UseDSM is a text tri-state: "true" uses the host's named plugin beside the
                ' viewer, "false" turns plugins off, and anything else defers to the group, which
                ' can only turn its fixed plugin on.
                Select Case LCase(gComputer.UseDSM(TemporaryHostName, GroupName))

                    Case "true"

                        Dim DSMPlugin As String = gComputer.DSMPlugin(TemporaryHostName, GroupName)
                        AddToINI("options", "DSMPlugin", Path.GetDirectoryName(WinVNCEXE) & "\" & DSMPlugin & ".dsm", tmpPath)
                        AddToINI("options", "UseDSMPlugin", "1", tmpPath)

                    Case "false"

                        AddToINI("options", "UseDSMPlugin", "0", tmpPath)

                    Case Else

                        If GroupSettings.UseDSM(GroupName) Then
                            AddToINI("options", "DSMPlugin", Path.GetDirectoryName(WinVNCEXE) & "\msrc4plugin_noreg.dsm", tmpPath)
                            AddToINI("options", "UseDSMPlugin", "1", tmpPath)
                        End If

                End Select
                Dim tmpSwitches As String
                Dim Switches() As String
                'Lets set some command line switches
                'Use computer switches if there are any
                If gComputer.OverrideCommandLine(TemporaryHostName, GroupName) Then
                    tmpSwitches = gComputer.CommandLine(TemporaryHostName, GroupName)
                    tmpSwitches = Replace(tmpSwitches, "/", "-")
                    Switches = Split(tmpSwitches, "-")
                ElseIf Not GroupSettings.Switches(GroupName) = "" Then
                    tmpSwitches = GroupSettings.Switches(GroupName)
                    tmpSwitches = Replace(tmpSwitches, "/", "-")
                    Switches = Split(tmpSwitches, "-")
                Else
                    tmpSwitches = PS.Switches
                    tmpSwitches = Replace(tmpSwitches, "/", "-")
                    Switches = Split(tmpSwitches, "-")
                End If

                ' Each piece is trimmed and split on a space into option and value; a piece with
                ' no value makes Options(1) throw, which is caught.
                For j As Integer = 0 To UBound(Switches)
                    Try
                        Switches(j) = Trim(Switches(j))
                        Switches(j) = Replace(Switches(j), "-", "")
                        Dim Options() As String = Split(Switches(j), " ")
                        Dim SwitchOption As String
                        Dim SwitchValue As String
                        Try
                            SwitchOption = Options(0)
                            SwitchValue = Options(1)
                        Catch ex As Exception

                        End Try
                        SwitchOption = LCase(SwitchOption)
                        Try
                            If Not SwitchOption = "" Then
                                ' "scale 2" writes scale=2, scale_num=1, scale_den=2 and
                                ' ServerScale=2, i.e. a 1/2 ratio.
                                Select Case SwitchOption
                                    Case "scale"
                                        AddToINI("options", "scale", SwitchValue, tmpPath)
                                        AddToINI("options", "scale_num", "1", tmpPath)
                                        AddToINI("options", "scale_den", SwitchValue, tmpPath)
                                        AddToINI("options", "ServerScale", SwitchValue, tmpPath)
                                    Case "8bit"
                                        AddToINI("options", "autodetect", "0", tmpPath)
                                        AddToINI("options", "8bit", "3", tmpPath)
                                    Case Else
                                        ' A bare flag such as viewonly is written with value 1.
                                        If SwitchValue = "" Then SwitchValue = 1
                                        AddToINI("options", SwitchOption, SwitchValue, tmpPath)
                                End Select
                                ' Any option containing "color" turns off autodetect, and the
                                ' named depths map to 8bit levels 1 to 6. The same option was also
                                ' written as option=1 by the Case Else above.
                                If InStr(SwitchOption, "color") Then AddToINI("options", "autodetect", "0", tmpPath)
                                Select Case SwitchOption
                                    Case "256colors"
                                        AddToINI("options", "8bit", "1", tmpPath)
                                    Case "64colors"
                                        AddToINI("options", "8bit", "2", tmpPath)
                                    Case "8colors"
                                        AddToINI("options", "8bit", "3", tmpPath)
                                    Case "8greycolors"
                                        AddToINI("options", "8bit", "4", tmpPath)
                                    Case "4greycolors"
                                        AddToINI("options", "8bit", "5", tmpPath)
                                    Case "2greycolors"
                                        AddToINI("options", "8bit", "6", tmpPath)

                                End Select
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString)
                        End Try
                    Catch ex As Exception

                    End Try
                Next
                If ViewOnly Then
                    AddToINI("options", "viewonly", "1", tmpPath)
                End If
                AddToINI("connection", "host", CurrentServer, tmpPath)
                AddToINI("connection", "port", PortNum, tmpPath)
                ' The encoded VNC password goes into the file only when the host does not use MS
                ' authentication.
                If gComputer.UseMSAuth(TemporaryHostName, GroupName) = False Then
                    AddToINI("connection", "Password", EncPass, tmpPath)
                End If
                ' The proxy is used only when both host and port are set for the group.
                If Not GroupSettings.ProxyHost(GroupName) = "" And Not GroupSettings.ProxyPort(GroupName) = "" Then
                    AddToINI("connection", "proxyhost", GroupSettings.ProxyHost(GroupName), tmpPath)
                    AddToINI("connection", "proxyport", GroupSettings.ProxyPort(GroupName), tmpPath)
                    AddToINI("options", "UseProxy", "1", tmpPath)
                End If
                AddToINI("options", "nostatus", "1", tmpPath)
                'Scale
                If Not gComputer.Scale(TemporaryHostName, GroupName) = "" Then
                    Select Case gComputer.Scale(TemporaryHostName, GroupName)
                        Case "1/1"
                            ScaleNum = 1
                        Case "1/2"
                            ScaleNum = 2
                        Case "1/3"
                            ScaleNum = 3
                        Case "1/4"
                            ScaleNum = 4
                    End Select
                Else
                    If mnu11.Checked Then
                        ScaleNum = 1
                    End If
                    If mnu12.Checked Then
                        ScaleNum = 2
                    End If
                    If mnu13.Checked Then
                        ScaleNum = 3
                    End If

                    If mnu14.Checked Then
                        ScaleNum = 4
                    End If
                End If
                If ThumbNail Then
                    If Not PS.ThumbnailSize = "" Then

                        ' Thumbnail mode takes its scale from PS.ThumbnailSize, overriding the
                        ' host or menu scale.
                        ScaleNum = GetRight(PS.ThumbnailSize, 1)

                    End If

                    If PS.ThumbViewOnly = True Then
                        AddToINI("options", "viewonly", "1", tmpPath)
                        AddToINI("options", "showtoolbar", "0", tmpPath)
                    End If
                End If
                ' Written after the switches, so this ServerScale replaces any value a scale
                ' switch put there.
                If ScaleNum > 0 Then
                    AddToINI("options", "ServerScale", ScaleNum, tmpPath)
                End If
                AddToINI("options", "ExitCheck", "0", tmpPath)
                AddToINI("options", "Sponsor", "0", tmpPath)

                'Let's set up command line for viewer

                Dim RFB As String = """" & WinVNCEXE & """" & " /config " & tmpPath

                ' The command is the group's Prefix followed by the quoted viewer path; Params
                ' adds the quoted config path and then the raw switch text.
                Dim PassOnCommandLine As String = Trim(GroupSettings.Prefix(GroupName)) & " " & Chr(34) & WinVNCEXE & """"

                Dim Params As String = " /config " & """" & tmpPath & """"
                'Add all switches to end of command line
                If tmpSwitches <> "" Then
                    Params = Params & " " & tmpSwitches
                End If
                Dim UseMac As Boolean = False
                Dim Mac As String
                Dim CheckConnection As Boolean
                Dim AfterAction As String
                ' Wake-on-LAN, before-actions and connection checks apply only when the group has
                ' no proxy. The MAC comes from the stored value or, failing that, a lookup on a
                ' valid IP.
                If GroupSettings.ProxyHost(GroupName) = "" Then
                    UseMac = GroupSettings.SendWOL(GroupName)
                    If gComputer.Mac(TemporaryHostName, GroupName) = "" Then
                        Dim mNet As New clsNetwork.clsStuff
                        If IsValidIP(IPAddy) Then
                            Mac = mNet.GetMac(IPAddy)
                        End If
                    Else
                        Mac = gComputer.Mac(TemporaryHostName, GroupName)
                    End If
                    Try

                        ' BeforeAction is matched as text; unknown values do nothing, and any
                        ' exception is swallowed so the connection is still attempted.
                        Select Case GroupSettings.BeforeAction(GroupName)

                            Case "Do Nothing"

                            Case "Start VNC"
                                ' Authenticates against the stored IP, then starts the remote
                                ' service on the resolved CurrentServer.
                                GlobalAuth(gComputer.IPAddress(TemporaryHostName, GroupName), GroupName)
                                Dim StartVNC As New frmRemoteStart
                                StartVNC.StartService(CurrentServer)

                            Case "Install VNC"

                                Dim da As New ArrayList
                                da.Add(gComputer.IPAddress(TemporaryHostName, GroupName))
                                Dim DeployUser As String = GroupSettings.WindowsUserName(GroupName)
                                Dim DeployPass As String
                                If DeployUser <> "" Then
                                    If GroupSettings.WindowsPassword(GroupName) <> "" Then
                                        ' The deployment password is decrypted with the deployment
                                        ' user name as key, and only when both are set.
                                        DeployPass = Decrypt(GroupSettings.WindowsPassword(GroupName), DeployUser)
                                    End If
                                End If
                                Dim frmDeploy As New frmDeployVNC(da, "", "")
                                AddHandler frmDeploy.StatusText, AddressOf DeployText
                                Dim Res As Integer = frmDeploy.DeployProfile(gComputer.IPAddress(TemporaryHostName, GroupName), DeployUser, DeployPass, GroupSettings.DeploymentGroup(GroupName))
                                sp1.Text = "Deploying VNC..."
                                ' Messages are pumped while ConnectTimer stays enabled, which
                                ' keeps the form responsive while deployment gets time to finish
                                ' before the connect.
                                ConnectTimer = New Timers.Timer
                                ConnectTimer.Interval = 4000
                                ConnectTimer.Start()
                                Do While ConnectTimer.Enabled
                                    Application.DoEvents()
                                Loop
                                sp1.Text = ""
                        End Select
                    Catch ex As Exception

                    End Try

                    CheckConnection = GroupSettings.CheckConnection(GroupName)
                    AfterAction = GroupSettings.AfterAction(GroupName)

                Else

                    ' Behind a proxy there is no after-action, no connection check and no
                    ' wake-on-LAN.
                    AfterAction = ""
                    CheckConnection = False
                    UseMac = False

                End If
                ConnectStatusOld = New frmConnectStatusOld
                Try
                    ' The command line is encrypted before it reaches the debug log; if encryption
                    ' fails, the exception text is logged instead.
                    DW("Final Command Line: " & Encrypt(PassOnCommandLine & Params, "VNCScan"))
                Catch ex As Exception
                    DW(ex.ToString)
                End Try
                ' The status form receives the host name when no valid IP is stored.
                If Not IsValidIP(IPAddy) Then
                    IPAddy = TemporaryHostName
                End If
                ' CInt on TimeOut and CBool on AddLogEntry throw on text they cannot convert, and
                ' this call is not inside a Try.
                ConnectStatusOld.ConnectTo(PassOnCommandLine, Params, UseMac, Mac, IPAddy, PortNum, CInt(GroupSettings.TimeOut(GroupName)), tmpPath, AfterAction, CheckConnection, TemporaryHostName, CBool(GroupSettings.AddLogEntry(GroupName)), WinVNCEXE, GroupName)
            End If
        Next
        ' Cleared only after all hosts; the early Exit Sub paths leave the "Connecting to" text in
        ' place.
        sp1.Text = ""


    End Sub
    ''' <summary>
    ''' Delegates to ConnectToVNCNew and logs the call arguments after it returns.
    ''' </summary>
    Private Sub ConnectToVNC(ByVal ViewOnly As Boolean, ByVal ThumbNail As Boolean, ByVal ComputerName As String, ByVal GroupName As String)

        ConnectToVNCNew(ViewOnly, ThumbNail, ComputerName, GroupName)
        DW("Connecting: ConnectToVNCNew(" & ViewOnly & "," & ThumbNail & "," & ComputerName & ")")
    End Sub


End Class
