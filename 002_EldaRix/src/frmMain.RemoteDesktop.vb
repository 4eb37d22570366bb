' Opens one remote desktop session per client selected in lstClients, each in a new tab page added
' to RightTab that hosts a SelrolioRDP control. For each host it refreshes the cached IP at most
' once per day and picks either that IP or the space-stripped host name as the server. Settings
' are applied in layers: program-wide values from PS first, then group values from GroupSettings
' when the group has TS_Override, then per-computer values from gComputer when the computer has
' TS_Override, and each later layer overwrites what the earlier ones set. It then logs the
' attempt, connects, applies the full-screen setting and brings the new tab to the front. TermTab
' and tPage are form-level fields, so they always refer to the tab built most recently.
Imports Ascend.Windows.Forms
Imports System.Security.Cryptography
Imports System.DirectoryServices
Imports System.ServiceProcess
Imports System.Management
Imports DevComponents.DotNetBar
Imports EldaRix.VNCScanSettings
Imports EldaRix.Selrolio
Imports RDPNew

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Errors in single settings are swallowed by their own Try blocks, so one unsupported property
    ''' on an older client does not stop the rest. Any other exception ends the whole loop, and the
    ''' remaining selected hosts are not connected.
    ''' </summary>
    Private Sub Connect2RDP_New()
        ' Layout of the tab strip stays suspended for the whole loop and is resumed once after the
        ' outer Try, so tabs are laid out together at the end.
        RightTab.SuspendLayout()
        Dim X As Integer
        Dim hname As String
        Dim tip As String
        Dim tname As String
        Dim JustIP As Boolean
        Dim res As Integer
        Dim ratio As Integer
        Dim FullScreen As String
        Dim t As Exception
        Try

            ' Works by index over the selection, so each selected host gets its own control, tab,
            ' event handlers and connection in turn.
            For X = 0 To lstClients.SelectedItems.Count - 1


                DW("Connecting to new RDP")

                DW("RDP 1")
                'New Change: IP Caching
                If lstClients.SelectedItems.Count > 0 Then


                    TermTab = New SelrolioRDP(lstClients.SelectedItems(X).Text, SelectedGroup)
                    ' Each tab gets its own ShouldClose and ConnectionUpdate handlers.
                    AddHandler TermTab.ShouldClose, AddressOf TermTab_ShouldClose
                    AddHandler TermTab.ConnectionUpdate, AddressOf TermTab_ConnectionUpdate

                    ratio = 0
                    'hname is hostname selected in the client listing
                    hname = lstClients.SelectedItems(X).Text
                    Dim co As New CoolStuff()
                    Dim dt As Date = New Date
                    ' The gComputer default property keyed by host and group holds the date the IP
                    ' was last resolved. A stamp from any earlier day triggers a fresh lookup,
                    ' while a stamp from today reuses the cached address with no DNS call.
                    dt = gComputer(hname, SelectedGroup)
                    If dt.Date <> Now.Date Then
                        Dim tmpip As String = CoolStuff.ResolveToIP(hname)

                        If IsValidIP(tmpip) And tmpip <> "0.0.0.0" And PS.DisableDNSCheck = False Then
                            gComputer.IPAddress(hname, SelectedGroup) = tmpip
                            lstClients.SelectedItems(X).SubItems(1).Text = gComputer.IPAddress(hname, SelectedGroup)
                            gComputer(hname, SelectedGroup) = Now

                        End If
                    End If
                    ' The server name is the IP column text only when that text is a valid IP and
                    ' ShouldUseIP is true for this host; in every other case the listed host name
                    ' is used.
                    If IsValidIP(lstClients.SelectedItems(X).SubItems(1).Text) Then

                        JustIP = gComputer.ShouldUseIP(lstClients.SelectedItems(X).Text, SelectedGroup)
                        'tip is the IP address of the computer selected in the client listing
                        tip = gComputer.IPAddress(lstClients.SelectedItems(X).Text, SelectedGroup)
                        If JustIP = True Then
                            tname = lstClients.SelectedItems(X).SubItems(1).Text
                        Else
                            tname = lstClients.SelectedItems(X).Text
                        End If
                    Else
                        JustIP = False
                        tip = gComputer.IPAddress(hname, SelectedGroup)
                        tname = lstClients.SelectedItems(X).Text
                    End If
                Else
                    Exit Sub
                End If

                DW("RDP 2")
                ' Spaces are stripped from whichever name was chosen, so a listed name "PC 01" is
                ' sent as "PC01".
                tname = Replace(tname, " ", "")
                tPage = New PureComponents.EntrySet.Controls.TabPage
                tPage.Controls.Add(TermTab)

                TermTab.Dock = DockStyle.Fill
                Me.SuspendLayout()
                Try
                    ' A timestamp is stored here and replaced below by the same string that
                    ' becomes TermTab.MyID, which ties the tab to its control.
                    tPage.AccessibleDescription = Now.ToString
                    RightTab.Pages.Add(tPage)


                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                DW("RDP 3")
                Select Case ratio
                    Case 0

                        res = Val(PS.RDP_Resolution)
                        Try
                        Catch ex As Exception

                        End Try

                        ' The remote desktop size follows the tab area less 5 pixels each way, so
                        ' a 1024 by 768 area gives 1019 by 763.
                        TermTab.RDP.DesktopWidth = RightTab.Width - 5
                        TermTab.RDP.DesktopHeight = RightTab.Height - 5
                        Try

                            DW("RDP 4")
                            ' These five program-wide values share one Try, so if one assignment
                            ' throws, the ones after it in this block are not applied.
                            TermTab.RDP.AdvancedSettings2.RedirectPorts = PS.RDP_RedirectPorts
                            TermTab.RDP.AdvancedSettings2.RedirectPrinters = PS.RDP_RedirectPrinters
                            TermTab.RDP.AdvancedSettings2.RedirectDrives = PS.RDP_RedirectDrives
                            TermTab.RDP.AdvancedSettings2.EnableAutoReconnect = PS.RDP_Reconnect
                            TermTab.RDP.AdvancedSettings2.MaxReconnectAttempts = PS.RDP_MaxAttempts


                        Catch ex As Exception
                        End Try
                        Try
                            ' When NLA is off at this level nothing is set, and the control keeps
                            ' its own default; only the group and per-computer layers switch it
                            ' off explicitly.
                            If PS.RDP_NLA = True Then
                                TermTab.RDP.AdvancedSettings7.AuthenticationLevel = 2
                                TermTab.RDP.AdvancedSettings7.EnableCredSspSupport = True
                            End If
                        Catch ex As Exception

                        End Try

                        Try 'SmartSizing requires RDP 6.0
                            TermTab.RDP.AdvancedSettings2.SmartSizing = True

                        Catch ex As Exception
                        End Try
                        Try
                            ' The program-wide port applies unless a group or computer override
                            ' below replaces it.
                            TermTab.RDP.AdvancedSettings2.RDPPort = PS.RDPPort

                        Catch ex As Exception
                        End Try
                        Try  'Login info for pre-configured login info.
                            Dim cen As New clsGeneral
                            ' The user name is applied whenever a login is set. The password is
                            ' applied only when both login and password are non-empty, and Decrypt
                            ' receives the login as its second argument.
                            If PS.RDP_Login <> "" Then
                                TermTab.RDP.UserName = PS.RDP_Login

                            End If
                            If PS.RDP_Password <> "" And PS.RDP_Login <> "" Then

                                TermTab.RDP.AdvancedSettings.ClearTextPassword = Decrypt(PS.RDP_Password, PS.RDP_Login)

                            End If
                        Catch ex As Exception
                        End Try
                        Try
                        Catch ex As Exception
                            DW("Error: " & ex.ToString)
                        End Try

                        ' The group layer runs only when the selected group has TS_Override. An
                        ' empty group port keeps the program-wide port, and the other group values
                        ' replace those set above.
                        If GroupSettings.TS_Override(SelectedGroup) Then
                            If GroupSettings.RDPPort(SelectedGroup) <> "" Then
                                Try
                                    TermTab.RDP.AdvancedSettings2.RDPPort = GroupSettings.RDPPort(SelectedGroup)
                                Catch ex As Exception
                                End Try
                            End If
                            res = Val(GroupSettings.RDP_Resolution(SelectedGroup))
                            Try
                                Dim x2 As Integer = CInt(res)
                                TermTab.RDP.DesktopWidth = RightTab.Width - 5
                                TermTab.RDP.DesktopHeight = RightTab.Height - 5
                            Catch ex As Exception
                            End Try
                            DW("RDP 5")
                            Try 'SmartSizing requires RDP 6.0
                                TermTab.RDP.AdvancedSettings2.SmartSizing = True
                            Catch ex As Exception
                            End Try

                            Try
                                TermTab.RDP.AdvancedSettings2.RedirectPorts = GroupSettings.RDP_RedirectPorts(SelectedGroup)
                            Catch ex As Exception
                            End Try
                            Try
                                TermTab.RDP.AdvancedSettings2.RedirectPrinters = GroupSettings.RDP_RedirectPrinters(SelectedGroup)
                            Catch ex As Exception
                            End Try
                            Try
                                TermTab.RDP.AdvancedSettings2.RedirectDrives = GroupSettings.RDP_RedirectDrives(SelectedGroup)
                            Catch ex As Exception
                            End Try
                            Try
                                TermTab.RDP.AdvancedSettings2.EnableAutoReconnect = GroupSettings.RDP_Reconnect(SelectedGroup)
                            Catch ex As Exception
                            End Try
                            Try
                                TermTab.RDP.AdvancedSettings2.MaxReconnectAttempts = GroupSettings.RDP_MaxAttempts(SelectedGroup)
                            Catch ex As Exception
                            End Try
                            DW("RDP 6")
                            Try
                                ' The console (administer) setting is applied from the group only
                                ' when rdp6() reports a suitable client.
                                If rdp6() = True Then
                                    TermTab.RDP.AdvancedSettings5.ConnectToAdministerServer = GroupSettings.RDP_Console(SelectedGroup)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' Unlike the program-wide layer, the group layer also turns NLA
                                ' off explicitly, with level 0 and CredSSP disabled, when the
                                ' group setting is false.
                                If GroupSettings.RDP_NLA(SelectedGroup) = True Then
                                    TermTab.RDP.AdvancedSettings7.AuthenticationLevel = 2
                                    TermTab.RDP.AdvancedSettings7.EnableCredSspSupport = True

                                Else
                                    TermTab.RDP.AdvancedSettings7.AuthenticationLevel = 0
                                    TermTab.RDP.AdvancedSettings7.EnableCredSspSupport = False

                                End If
                            Catch ex As Exception

                            End Try
                            Try 'Login info from settings in GROUP LEVEL
                                Dim cen As New clsGeneral
                                ' If the group login is empty, the program-wide user name and
                                ' password set earlier stay in effect.
                                If GroupSettings.RDP_Login(SelectedGroup) <> "" Then
                                    TermTab.RDP.UserName = GroupSettings.RDP_Login(SelectedGroup)
                                End If
                                If GroupSettings.RDP_Password(SelectedGroup) <> "" And GroupSettings.RDP_Login(SelectedGroup) <> "" Then
                                    TermTab.RDP.AdvancedSettings.ClearTextPassword = Decrypt(GroupSettings.RDP_Password(SelectedGroup), GroupSettings.RDP_Login(SelectedGroup))

                                End If


                            Catch ex As Exception
                            End Try
                        End If


                        ' Last access is stamped as short date plus short time for every
                        ' connection attempt, before any per-computer overrides and before
                        ' connecting.
                        gComputer.LastAccess(lstClients.SelectedItems(X).Text, SelectedGroup) = Now.ToShortDateString & " " & Now.ToShortTimeString
                        ' The per-computer layer runs only when this host has its own TS_Override
                        ' and takes priority over both the group and program-wide values.
                        If gComputer.TS_Override(lstClients.SelectedItems(X).Text, SelectedGroup) Then
                            res = CInt(gComputer.TS_Resolution(lstClients.SelectedItems(X).Text, SelectedGroup))
                            Dim x2 As Integer = CInt(res)
                            TermTab.RDP.DesktopWidth = RightTab.Width - 5
                            TermTab.RDP.DesktopHeight = RightTab.Height - 5

                            Try
                                Try 'SmartSizing requires RDP 6.0
                                    TermTab.RDP.AdvancedSettings2.SmartSizing = True
                                Catch ex As Exception
                                End Try

                                Try
                                    Dim storedPort As String = gComputer.RDPPort(lstClients.SelectedItems(X).Text, SelectedGroup)
                                    ' A stored port is used only if it is numeric; otherwise the
                                    ' standard RDP port 3389 is set, so an empty entry gives 3389.
                                    If IsNumeric(storedPort) Then
                                        TermTab.RDP.AdvancedSettings2.RDPPort = storedPort
                                    Else
                                        TermTab.RDP.AdvancedSettings2.RDPPort = "3389"
                                    End If

                                Catch ex As Exception
                                    DW("Error while setting RDP Port: " & ex.ToString)

                                End Try

                                Try
                                    ' This per-computer full-screen value is set before
                                    ' connecting, but the program-wide PS.RDP_FullScreen value is
                                    ' assigned again after Connect.
                                    TermTab.RDP.FullScreen = gComputer.TS_FullScreen(lstClients.SelectedItems(X).Text, SelectedGroup)
                                Catch ex As Exception
                                End Try

                                ' Redirection and reconnect settings at this level come from the
                                ' program-wide PS values, so they replace any group values applied
                                ' above.
                                Try
                                    TermTab.RDP.AdvancedSettings2.RedirectPorts = PS.RDP_RedirectPorts
                                Catch ex As Exception
                                End Try
                                Try
                                    TermTab.RDP.AdvancedSettings2.RedirectPrinters = PS.RDP_RedirectPrinters
                                Catch ex As Exception
                                End Try
                                Try
                                    TermTab.RDP.AdvancedSettings2.RedirectDrives = PS.RDP_RedirectDrives
                                Catch ex As Exception
                                End Try
                                Try
                                    TermTab.RDP.AdvancedSettings2.EnableAutoReconnect = PS.RDP_Reconnect
                                Catch ex As Exception
                                End Try
                                Try
                                    TermTab.RDP.AdvancedSettings3.MaxReconnectAttempts = PS.RDP_MaxAttempts
                                Catch ex As Exception
                                End Try

                                DW("RDP 7")
                                Try
                                    ' The console setting here uses AdvancedSettings6 with no
                                    ' rdp6() check, and a failure is swallowed by the surrounding
                                    ' Try.
                                    TermTab.RDP.AdvancedSettings6.ConnectToAdministerServer() = gComputer.RDP_Console(lstClients.SelectedItems(X).Text, SelectedGroup)

                                Catch ex As Exception

                                End Try
                            Catch ex As Exception
                            End Try
                            Try
                                If gComputer.RDP_NLA(lstClients.SelectedItems(X).Text, SelectedGroup) = True Then
                                    TermTab.RDP.AdvancedSettings7.AuthenticationLevel = 2
                                    TermTab.RDP.AdvancedSettings7.EnableCredSspSupport = True

                                Else
                                    TermTab.RDP.AdvancedSettings7.AuthenticationLevel = 0
                                    TermTab.RDP.AdvancedSettings7.EnableCredSspSupport = False

                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' The host's own user name and password are used first. If it has
                                ' none, group Windows credentials are used, but only while the
                                ' local network tab is selected, the group has UseTSLogin on and a
                                ' Windows user name is set. Otherwise the user name from an
                                ' earlier layer stays.
                                If gComputer.TS_UserName(lstClients.SelectedItems(X).Text, SelectedGroup) <> "" Then
                                    TermTab.RDP.UserName = gComputer.TS_UserName(lstClients.SelectedItems(X).Text, SelectedGroup)
                                    If gComputer.TS_Password(lstClients.SelectedItems(X).Text, SelectedGroup) <> "" Then

                                        TermTab.RDP.AdvancedSettings.ClearTextPassword = Decrypt(gComputer.TS_Password(lstClients.SelectedItems(X).Text, SelectedGroup), gComputer.TS_UserName(lstClients.SelectedItems(X).Text, SelectedGroup))
                                    End If
                                Else
                                    If LocalNetworkTabSelected() Then
                                        If GroupSettings.UseTSLogin(SelectedGroup) = True Then
                                            If GroupSettings.WindowsUserName(SelectedGroup) <> "" Then
                                                TermTab.RDP.UserName = GroupSettings.WindowsUserName(SelectedGroup)
                                                If GroupSettings.WindowsPassword(SelectedGroup) <> "" Then
                                                    TermTab.RDP.AdvancedSettings2.ClearTextPassword = Decrypt(GroupSettings.WindowsPassword(SelectedGroup), GroupSettings.WindowsUserName(SelectedGroup))

                                                End If

                                            End If
                                        End If
                                    End If
                                End If

                            Catch ex As Exception
                            End Try
                        End If
                        DW("RDP 8")

                    Case 1

                        gComputer.LastAccess(lstClients.SelectedItems(X).Text, SelectedGroup) = Now.ToShortDateString & " " & Now.ToShortTimeString
                        res = Val(PS.RDP_Resolution)

                        TermTab.RDP.DesktopWidth = RightTab.Width - 5
                        TermTab.RDP.DesktopHeight = RightTab.Height - 5
                        Try
                            DW("RDP 9")
                            TermTab.RDP.AdvancedSettings2.SmartSizing = True
                            TermTab.RDP.AdvancedSettings2.RedirectPorts = PS.RDP_RedirectPorts
                            TermTab.RDP.AdvancedSettings2.RedirectPrinters = PS.RDP_RedirectPrinters
                            TermTab.RDP.AdvancedSettings2.RedirectDrives = PS.RDP_RedirectDrives
                            TermTab.RDP.AdvancedSettings2.EnableAutoReconnect = PS.RDP_Reconnect
                            TermTab.RDP.AdvancedSettings3.MaxReconnectAttempts = PS.RDP_MaxAttempts
                            If rdp6() = True Then
                                TermTab.RDP.AdvancedSettings6.ConnectToAdministerServer = GroupSettings.RDP_Console(SelectedGroup)
                            Else
                                TermTab.RDP.AdvancedSettings3.ConnectToServerConsole = CBool(GroupSettings.RDP_Console(SelectedGroup))
                            End If

                        Catch ex As Exception

                        End Try
                        Try
                            If PS.RDP_Login <> "" Then

                                TermTab.RDP.UserName = PS.RDP_Login
                                If PS.RDP_Password <> "" Then
                                    TermTab.RDP.AdvancedSettings.ClearTextPassword = Decrypt(PS.RDP_Password, PS.RDP_Login)

                                End If

                            Else
                                If LocalNetworkTabSelected() Then
                                    If GroupSettings.UseTSLogin(SelectedGroup) = True Then
                                        If GroupSettings.WindowsUserName(SelectedGroup) <> "" Then
                                            TermTab.RDP.UserName = GroupSettings.WindowsUserName(SelectedGroup)
                                            If GroupSettings.WindowsPassword(SelectedGroup) <> "" Then
                                                TermTab.RDP.AdvancedSettings2.ClearTextPassword = Decrypt(GroupSettings.WindowsPassword(SelectedGroup), GroupSettings.WindowsUserName(SelectedGroup))

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                End Select
                DW("RDP 10")
                ' These keyboard options are set outside any inner Try, so an exception here goes
                ' to the outer handler and stops the remaining hosts.
                TermTab.RDP.AdvancedSettings6.EnableWindowsKey() = 1
                TermTab.RDP.AdvancedSettings6.allowBackgroundInput = 1
                TermTab.RDP.Width = tPage.Width
                TermTab.RDP.Height = tPage.Height

                ' The server is either the cached IP or the space-stripped host name, as chosen
                ' above.
                TermTab.RDP.Server = tname
                Try
                    ' The same timestamp string goes to the tab's AccessibleDescription and to the
                    ' control's MyID, so the two can be matched later. The tab Name keeps the full
                    ' host name.
                    Dim jstr As String = Now.ToString
                    tPage.AccessibleDescription = jstr
                    TermTab.MyID = jstr
                    tPage.Name = hname
                    tPage.Text = hname

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                ' The connection attempt is logged before Connect is called, so the log entry is
                ' written even if connecting then throws.
                cLog.ConnectAction(hname, SelectedGroup, Now.ToString, "Connecting to RDP (New)", 1)
                TermTab.RDP.Connect()

                ' The program-wide full-screen flag is converted with CBool after Connect. A value
                ' that cannot be converted is caught, and the earlier full-screen value remains.
                FullScreen = PS.RDP_FullScreen
                Try
                    TermTab.RDP.FullScreen = CBool(FullScreen)
                Catch t

                End Try
                DW("RDP 11")
                tPage.Visible = True
                ' The tab caption keeps only the first dotted label in upper case, so
                ' "pc7.example.lan" is shown as "PC7". The tab Name set above keeps the full name.
                If InStr(hname, ".") Then
                    hname = Strings.Left(hname, InStr(hname, ".") - 1)
                End If
                tPage.Text = UCase(hname)

                Me.SuspendLayout()
                ' The tab control is hidden while the newest tab, which is always the last page,
                ' is selected and is then shown again.
                RightTab.Visible = False

                RightTab.SelectedIndex = RightTab.Pages.Count - 1
                RightTab.Visible = True

                Me.ResumeLayout()

            Next

        Catch ex As Exception
            ' Any uncaught error ends the loop for all remaining hosts. If rdp6() is false, the
            ' user is offered the client download page; otherwise the full exception text is
            ' shown.
            DW(ex.ToString)
            If rdp6() = False Then
                If MsgBox("Error: RDP version too low.  You need to uprgade to the latest RDP Client for this to work." & vbNewLine & vbNewLine & "Would you like to be taken to the Microsoft download page?", vbYesNo, "Out of date RDP Client") = vbYes Then
                    System.Diagnostics.Process.Start("http://support.microsoft.com/kb/925876")
                End If
            Else
                MsgBox(ex.ToString)
            End If
        End Try
        ' Resumes the tab strip layout suspended at the start and the form layout, whether the
        ' loop finished or failed.
        RightTab.ResumeLayout(True)
        Me.ResumeLayout()
    End Sub


End Class
