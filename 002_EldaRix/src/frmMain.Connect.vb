' Builds and launches remote-connection commands for the computers chosen in the main form, and
' holds the form's menu handlers. Connect picks the action stored for a host or its group. For VNC
' the action goes through ConnectToVNCNew. That method takes its targets from an explicit name or
' from GetSelComputers and builds a viewer command line from computer, group and global settings.
' It then hands the command to frmConnectStatus.ConnectTo. Per-computer settings on gComputer take
' precedence over GroupSettings, which in turn take precedence over the global PS settings. The
' other handlers cover deletion, pinging, drive browsing, help and update pages, and the
' registration check.
Imports System.IO
Imports System.Data
Imports System.Net
Imports Microsoft.Win32
Imports EldaRix.Selrolio
Imports System.Threading
Imports System.Timers
Imports System.Web

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ComputerName and GroupName may be empty. An empty ComputerName means the selected rows of
    ''' lstClients are used, and an empty GroupName means SelectedGroup is used. The status bar
    ''' shows progress and is cleared when the method finishes.
    ''' </summary>
    Private Sub ConnectToVNCNew(ByVal ViewOnly As Boolean, ByVal ThumbNail As Boolean, ByVal ComputerName As String, ByVal GroupName As String)
        sp1.Text = "Connecting to " & ComputerName & "..."
        If GroupName = "" Then GroupName = SelectedGroup
        Try
            Dim IsIP As Boolean
            Dim ControlPath As Object
            Dim SelHostName As String
            Dim CommandLine, SelComputers(,) As String
            Dim NumServers As Integer
            ' With no explicit name, the method does nothing unless at least one list item is
            ' selected.
            If ComputerName = "" Then
                DW("ComputerName: nothing and Selected Count: " & lstClients.SelectedItems.Count)
                If Not (lstClients.SelectedItems.Count >= 1) Then
                    Exit Sub
                End If
                SelComputers = GetSelComputers(False)
            Else
                ' ReDim (1, 3) creates two rows. Only row 0 is filled, so row 1 stays Nothing, and
                ' the empty check in the loop below skips it.
                ReDim SelComputers(1, 3)
                ' An IP argument is stored as the address, and its host name is looked up through
                ' GroupSettings. Column 2 flags it as "use IP".
                If IsValidIP(ComputerName) Then
                    SelComputers(0, 0) = GroupSettings.GetHostNameFromIP(ComputerName, GroupName)
                    SelComputers(0, 1) = ComputerName
                    SelComputers(0, 2) = 1
                Else
                    SelComputers(0, 0) = ComputerName
                    SelComputers(0, 1) = 0
                    SelComputers(0, 2) = 0
                End If
            End If
            For NumServers = 0 To UBound(SelComputers, 1)
                ' Rows with an empty host name are skipped. GetSelComputers returns one more row
                ' than there are selected items, and these checks pass over such unused rows.
                If Not SelComputers(NumServers, 0) = "" Then
                    SelHostName = SelComputers(NumServers, 0)
                    DW("Connecting to Hostname: " & SelHostName)
                    PS.Flush()
                    gComputer.LastAccess(SelHostName, GroupName) = Now.ToString
                    ' When the login settings do not use MS Login, the whole request goes to
                    ' ConnectToVNCOld with the original arguments. The method then returns, so no
                    ' further rows are processed here.
                    Dim myVLogin As VNCLogin = VNCLoginSettings(gComputer.Computer(SelHostName, GroupName), GroupName)
                    If myVLogin.UseMsLogin = False Then
                        DW("Not using MS Login - reverting to old ways")
                        ConnectToVNCOld(ViewOnly, ThumbNail, ComputerName, GroupName)
                        Exit Sub
                    Else
                        DW("Using MSLogin - using new ways")
                    End If
                    If SelComputers(NumServers, 2) = "1" Then
                        IsIP = True
                    Else
                        IsIP = False
                    End If
                    IsIP = ShouldUseIP(SelHostName, GroupName)
                    DW("Use IP? " & IsIP)
                    ' The viewer executable is chosen in order of precedence: the computer's own
                    ' viewer path if that file exists, then the group's, then FinalVNCPath.
                    ControlPath = FinalVNCPath()

                    If IO.File.Exists(gComputer.ViewerPath(SelHostName, GroupName)) Then
                        ControlPath = gComputer.ViewerPath(SelHostName, GroupName)
                    ElseIf IO.File.Exists(GroupSettings.ViewerPath(GroupName)) Then
                        ControlPath = GroupSettings.ViewerPath(GroupName)
                    End If

                    ' The path is wrapped in double quotes so that a viewer path containing spaces
                    ' stays one argument.
                    CommandLine = Chr(34) & ControlPath & Chr(34)

                    DW("Command Line: " & CommandLine)
                    If IsIP = False Then
                        CurrentServer = gComputer.Computer(SelHostName, GroupName)
                    Else
                        ' A stored address that is blank, equals "...", or is not a valid IP falls
                        ' back to the host name, so CurrentServer is an IP only when a usable one
                        ' is stored.
                        If Not ((gComputer.IPAddress(SelHostName, GroupName) = "") Or (gComputer.IPAddress(SelHostName, GroupName) = "...")) Then
                            If IsValidIP(gComputer.IPAddress(SelHostName, GroupName)) Then
                                CurrentServer = gComputer.IPAddress(SelHostName, GroupName)
                            Else
                                CurrentServer = SelHostName
                            End If
                        Else
                            CurrentServer = SelHostName
                        End If
                    End If

                    If CurrentServer = "" Then
                        MsgBox("You selection did not have a valid hostname or IP address!")
                        Exit Sub
                    End If
                    ' A failed ping does not block the connection. The user is asked, and only a
                    ' No answer cancels.
                    If sPing(CurrentServer) = False Then
                        If MsgBox("Can not ping. Would you still like to connect to " & CurrentServer, MsgBoxStyle.YesNo, CurrentServer) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    CommandLine = CommandLine & " " & CurrentServer
                    DW("Command Line: " & CommandLine)


                    Dim HostIP As String
                    Dim HostName, Password, PortNum As String

                    HostIP = gComputer.IPAddress(SelHostName, GroupName)
                    Password = gComputer.Password(SelHostName, GroupName)
                    PortNum = gComputer.PortNum(SelHostName, GroupName)

                    If PortNum = "" Then
                        PortNum = "5900"
                    End If

                    CommandLine = CommandLine & ":" & PortNum

                    DW("Command Line: " & CommandLine)
                    If myVLogin.UseMsLogin Then
                        ' Credentials are appended only when both the user name and the password
                        ' are non-empty. If either is missing, no credential switches are added.
                        If Not (myVLogin.Username = "") And Not (myVLogin.Password = "") Then
                            CommandLine = CommandLine & " /user " & myVLogin.Username & " /password " & myVLogin.Password
                        End If
                    Else
                        If Not (myVLogin.Password = "") Then CommandLine = CommandLine & " /password " & myVLogin.Password
                    End If


                    ' The logged copy replaces the login password with asterisks, so the debug
                    ' output does not show it.
                    DW("Command Line: " & Replace(CommandLine, myVLogin.Password, "****"))

                    Dim dsmplug As String
                    ' UseDSM is compared in lower case. "true" adds the computer's own plugin name
                    ' plus ".dsm", and "false" adds nothing. Any other value, including empty,
                    ' defers to the group setting, which uses a fixed plugin file.
                    Select Case LCase(gComputer.UseDSM(SelHostName, GroupName))
                        Case "true"
                            dsmplug = gComputer.DSMPlugin(SelHostName, GroupName)
                            CommandLine = CommandLine & " /dsmplugin " & dsmplug & ".dsm"
                        Case "false"
                        Case Else
                            If GroupSettings.UseDSM(GroupName) Then
                                CommandLine = CommandLine & " /dsmplugin msrc4plugin_noreg.dsm"
                            End If

                    End Select
                    If ViewOnly Then
                        CommandLine = CommandLine & " /viewonly"
                    End If


                    ' A proxy switch is added only when both the proxy host and port are set for
                    ' the group.
                    If Not GroupSettings.ProxyHost(GroupName) = "" And Not GroupSettings.ProxyPort(GroupName) = "" Then
                        CommandLine = CommandLine & " /proxy " & GroupSettings.ProxyHost(GroupName) & ":" & GroupSettings.ProxyPort(GroupName)
                    End If

                    DW("Command Line: " & Replace(CommandLine, myVLogin.Password, "****"))

                    ' A computer whose override flag is set and whose own command line is
                    ' non-empty gets that text appended. Otherwise the group switches are used,
                    ' and if those are empty the global PS switches are used.
                    If gComputer.OverrideCommandLine(SelHostName, GroupName) And Not gComputer.CommandLine(SelHostName, GroupName) = "" Then
                        CommandLine = Trim(CommandLine) & " " & Trim(gComputer.CommandLine(SelHostName, GroupName))
                    Else
                        If Not (GroupSettings.Switches(GroupName) = "") Then
                            DW("Switches in " & GroupName & ": " & GroupSettings.Switches(GroupName))
                            CommandLine = CommandLine & " " & Trim(GroupSettings.Switches(GroupName))
                        ElseIf Not (PS.Switches = "") Then
                            DW("Switches in PS: " & PS.Switches)
                            CommandLine = CommandLine & " " & Trim(PS.Switches)
                        End If
                    End If

                    DW("Command Line: " & Replace(CommandLine, myVLogin.Password, "****"))

                    Dim Domain As String = ""
                    Dim Mac As String

                    Dim BeforeCmd As String
                    Dim SendWOL, CheckConnect As Boolean
                    ' Wake-on-LAN, the connection check and the follow-up command are set up only
                    ' without a proxy. With a proxy all three are turned off.
                    If GroupSettings.ProxyHost(GroupName) = "" Then                     ' no proxy settings, lets connect directly
                        SendWOL = GroupSettings.SendWOL(GroupName)
                        ' When no MAC is stored, it is looked up from the host's IP. If the IP is
                        ' not valid, Mac stays unset for ConnectTo.
                        If gComputer.Mac(SelHostName, GroupName) = "" Then
                            Dim Networky As New clsNetwork.clsStuff
                            If IsValidIP(HostIP) Then
                                Mac = clsNetwork.clsStuff.GetMac(HostIP)
                            End If
                        Else
                            Mac = gComputer.Mac(SelHostName, GroupName)
                        End If

                        Try
                            ' BeforeAction is matched exactly and case-sensitively, unlike the
                            ' LCase matching used elsewhere. Any exception inside is swallowed, so
                            ' a failed pre-action still lets the connection go ahead.
                            Select Case GroupSettings.BeforeAction(GroupName)
                                Case "Do Nothing"

                                Case "Start VNC"
                                    GlobalAuth(gComputer.IPAddress(SelHostName, GroupName), GroupName)
                                    Dim myStart As New EldaRix.frmRemoteStart
                                    myStart.StartService(CurrentServer)
                                Case "Install VNC"
                                    Dim tmpAl As New ArrayList
                                    tmpAl.Add(gComputer.IPAddress(SelHostName, GroupName))
                                    Dim usr As String = GroupSettings.WindowsUserName(GroupName)
                                    Dim pwd As String
                                    If Not usr = "" Then
                                        If Not GroupSettings.WindowsPassword(GroupName) = "" Then
                                            ' The stored Windows password is decrypted with the
                                            ' user name as the second argument. The decrypt
                                            ' happens only when both user and password are set;
                                            ' otherwise pwd stays unset.
                                            pwd = Decrypt(GroupSettings.WindowsPassword(GroupName), usr)
                                        End If
                                    End If
                                    Dim d As New frmDeployVNC(tmpAl, "", "")
                                    AddHandler d.StatusText, AddressOf DeployText
                                    Dim ErrCode As Integer = d.DeployProfile(gComputer.IPAddress(SelHostName, GroupName), usr, pwd, GroupSettings.DeploymentGroup(GroupName))
                                    sp1.Text = "Deploying VNC..."

                                    ' A 4000 ms System.Timers.Timer is started, and
                                    ' Application.DoEvents keeps the form responsive while the
                                    ' loop waits for ConnectTimer to report itself disabled.
                                    ConnectTimer = New System.Timers.Timer
                                    ConnectTimer.Interval = 4000
                                    ConnectTimer.Start()
                                    While ConnectTimer.Enabled
                                        Application.DoEvents()
                                    End While
                                    sp1.Text = ""
                            End Select
                        Catch ex As Exception

                        End Try


                        CheckConnect = GroupSettings.CheckConnection(GroupName)
                        BeforeCmd = GroupSettings.AfterAction(GroupName)


                    Else
                        BeforeCmd = ""
                        CheckConnect = False
                        SendWOL = False
                    End If

                    ConnectStatus = New frmConnectStatus

                    CommandLine = Trim(CommandLine)

                    DW("Final Command: " & Replace(CommandLine, myVLogin.Password, "****"))
                    ' ConnectTo receives the host name in place of HostIP when the stored address
                    ' is not a valid IP.
                    If Not IsValidIP(HostIP) Then
                        HostIP = SelHostName
                    End If
                    ' The final trimmed command, the port, the timeout and the pre- and
                    ' post-connect settings are all handed to a fresh frmConnectStatus, which does
                    ' the actual launch.
                    ConnectStatus.ConnectTo(CommandLine, Domain, SendWOL, Mac, HostIP, PortNum, GroupSettings.TimeOut(GroupName), tmpPath, BeforeCmd, CheckConnect, SelHostName, GroupSettings.AddLogEntry(GroupName), ControlPath, GroupName)

                End If

            Next NumServers


        Catch ex As Exception
            ' Any failure inside the loop is only written to the debug log through DW. The
            ' remaining servers are not attempted.
            DW(ex.ToString)
        End Try
        sp1.Text = ""
    End Sub

    Private Sub ConnectToBrowser(ByVal Address As String, ByVal port As String)
        Try

            ' Only port "80" opens plain http. Every other value, including "443", opens https at
            ' the given address.
            If port = "80" Then
                System.Diagnostics.Process.Start("http://" & Address)
            Else
                System.Diagnostics.Process.Start("https://" & Address)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Chooses the connection type for one host. The per-computer action is used when the
    ''' computer's override flag is set; otherwise the group action is used, and VNC is the
    ''' fallback.
    ''' </summary>
    Private Sub Connect(ByVal Host As String, ByVal Group As String)
        Try
            Dim BZ As New Selrolio.CoolStuff
            Dim HostIP As String
            ' The host name is resolved, and the stored IP is replaced only when the gComputer
            ' date for this host is not today. The resolved address must also be a valid, non-zero
            ' IP, and PS.DisableDNSCheck must be off.
            HostIP = Selrolio.CoolStuff.ResolveToIP(Host)
            Dim gLast As New Date
            gLast = gComputer(Host, Group)
            If Not gLast.Date = Now.Date Then
                If IsValidIP(HostIP) And Not HostIP = "0.0.0.0" And Not PS.DisableDNSCheck Then
                    gComputer.IPAddress(Host, Group) = HostIP
                End If
            End If
            Dim ConnectAction As String
            If gComputer.OverrideAction(Host, Group) Then
                ConnectAction = gComputer.ConnectAction(Host, Group)
                ' Actions are matched in lower case, so "VNC Viewer" and "vnc viewer" behave the
                ' same. Text that matches no known action is run as a custom command, and its
                ' errors are ignored.
                Select Case LCase(gComputer.ConnectAction(Host, Group))
                    ' An empty per-computer action connects with VNC and then saves "VNC Viewer"
                    ' as the computer's action, so later calls take the "vnc viewer" branch.
                    Case ""
                        ConnectToVNC(False)
                        gComputer.ConnectAction(Host, Group) = "VNC Viewer"
                        Exit Sub
                    Case "vnc viewer"
                        ConnectToVNC(False)
                    Case "terminal services client"
                        ConnectToSelectedTS()
                    Case "telnet (putty)"
                        ConnecttoTelnet()
                    Case "ssh (putty)"
                        ConnectToSSH()
                    Case "web browser (80)"
                        ConnectToBrowser(Host, "80")
                    Case "web browser (443)"
                        ConnectToBrowser(Host, "443")
                    Case Else
                        Try
                            RunCustomCommand(gComputer.ConnectAction(Host, Group))
                        Catch ex As Exception

                        End Try
                End Select
            Else
                ' Only a non-empty group action is matched here. An empty one falls to the plain
                ' VNC connection at the end.
                If Not GroupSettings.ConnectAction(Group) = "" Then
                    ConnectAction = GroupSettings.ConnectAction(Group)
                    Select Case LCase(GroupSettings.ConnectAction(Group))
                        Case ""
                            ConnectToVNC(False, False, Host, Group)
                            GroupSettings.ConnectAction(Group) = "VNC Viewer"
                        Case "vnc viewer"
                            ConnectToVNC(False, False, Host, Group)
                        Case "terminal services client"
                            ConnectToSelectedTS()
                        Case "telnet (putty)"
                            ConnecttoTelnet()
                        Case "ssh (putty)"
                            ConnectToSSH()
                        Case "web browser (80)"
                            ConnectToBrowser(Host, "80")
                        Case "web browser (443)"
                            ConnectToBrowser(Host, "443")
                        Case Else
                            Try
                                RunCustomCommand(GroupSettings.ConnectAction(Group))
                            Catch ex As Exception

                            End Try
                    End Select
                Else
                    ConnectToVNC(False, False, Host, Group)
                End If
            End If

        Catch ex As Exception
            ' Errors from any branch reach the user as a message box showing only the exception
            ' message.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function IsValidIP(ByVal tester As String) As Boolean
        Try
            Dim myHost As System.Net.IPAddress = New System.Net.IPAddress(System.Net.IPAddress.Parse(tester).Address)
        Catch ex As Exception
            Dim Err As String = ex.ToString
            Return False

        End Try
        Return True
    End Function


    ''' <summary>
    ''' Builds a rows-by-columns array from the selected rows of lstClients when the first tab is
    ''' active. Column 0 holds the host name, column 1 the IP text from sub-item 1, and column 2 is
    ''' "1" or "0" for use IP. When Authenticate is set, GlobalAuth is called for each computer. Any
    ''' other tab, or an empty selection, returns Nothing.
    ''' </summary>
    Private Function GetSelComputers(ByVal Authenticate As Boolean) As String(,)
        '    01      computername, ip address, use ip
        '    02      computername, ip address, use ip
        Dim GS As New clsGeneral
        PS.Flush()
        Dim tmpBoolean As Boolean
        Select Case RightTab.SelectedIndex
            Case 0
                If lstClients.SelectedItems.Count > 0 Then
                    ' Both arrays get one row more than there are selected items. With two
                    ' selected, rows 0 and 1 are filled and row 2 stays Nothing.
                    Dim SelComputers(lstClients.SelectedItems.Count, 3) As String
                    Dim i, d As Integer
                    d = lstClients.SelectedItems.Count - 1
                    Dim lComp(lstClients.SelectedItems.Count) As lComputer
                    Try
                        For i = 0 To d
                            lComp(i).HostName = lstClients.SelectedItems(i).Text
                            lComp(i).IPAddress = lstClients.SelectedItems(i).SubItems(1).Text
                        Next
                    Catch ex As Exception

                    End Try
                    For i = 0 To d
                        Try
                            If Not lComp(i).IPAddress = "" Then
                                Dim Computer As New EldaRix.VNCScanSettings.ClientSettings
                                SelComputers(i, 0) = lComp(i).HostName
                                SelComputers(i, 1) = lComp(i).IPAddress
                                ' The IP is used when the global setting, the computer's setting
                                ' or the group's setting asks for it. An address that fails
                                ' IsValidIP still falls back to "0", and authentication then uses
                                ' the host name alone.
                                If PS.UseIP Or Computer.UseIP(lComp(i).HostName, SelectedGroup) _
                                Or GroupSettings.UseIP(SelectedGroup) Then

                                    SelComputers(i, 2) = "1"
                                    lComp(i).UseIP = True
                                    If IsValidIP(lComp(i).IPAddress) Then
                                        If Authenticate Then tmpBoolean = GlobalAuth(lComp(i).HostName, SelectedGroup, lComp(i).IPAddress)
                                    Else
                                        SelComputers(i, 2) = "0"
                                        lComp(i).UseIP = False
                                        If Authenticate Then tmpBoolean = GlobalAuth(lComp(i).HostName, SelectedGroup)
                                    End If

                                Else
                                    SelComputers(i, 2) = "0"
                                    lComp(i).UseIP = False
                                    If Authenticate Then tmpBoolean = GlobalAuth(lComp(i).HostName, SelectedGroup)
                                End If
                            Else
                                ' Rows without an IP keep the host name, with an empty address and
                                ' the use-IP flag off.
                                SelComputers(i, 0) = lComp(i).HostName
                                SelComputers(i, 1) = ""
                                SelComputers(i, 2) = 0
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    Return SelComputers

                End If
        End Select
    End Function

    ''' <summary>
    ''' On Error Resume Next lets the form hide even if saving the list view settings fails. The
    ''' close itself is not cancelled here.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        SaveListViewSettings()
        Me.Visible = False
        Me.Hide()
    End Sub

    ' Kill VNCScan
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub

    ''' <summary>
    ''' The options form is kept in MyProperties, so each click replaces that reference with a new
    ''' instance.
    ''' </summary>
    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools9.Click
        MyProperties = New frmOptions
        MyProperties.Show()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help4.Click
        Dim reg As New frmRegister
        reg.Show()
    End Sub

    ' Checks to see when you are running in Trial Mode
    Private Sub tmReg_Expire(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmReg.Elapsed
        ' Reads Name and SN from the current user's registry key and sets Registered. Missing
        ' values, or a Name that does not fit the SN, set Registered to False and call CheckTime.
        Dim Name, SN As String
        Name = ""
        SN = ""
        Dim TrueName As String
        Dim GenSN As String
        Dim NameLen As Integer
        Dim GoM As Boolean
        Try
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            Name = key.GetValue("Name")
            SN = key.GetValue("SN")
        Catch ex As Exception

        End Try

        If Name = "" Or SN = "" Then
            Registered = False
            CheckTime()
            Exit Sub
        End If
        ' GetName returns a name from the SN and sets NameLen. The stored Name must have exactly
        ' that length, and GetLeft(UCase(Name), 4) must equal the upper-cased TrueName. Failing
        ' either test sets GoM.
        TrueName = GetName(SN, NameLen)
        GenSN = GSN(TrueName)
        If Not Len(Name) = NameLen Then
            GoM = True
        ElseIf Not GetLeft(UCase(Name), 4) = UCase(TrueName) Then
            GoM = True
        End If
        If GoM Then
            Registered = False
            CheckTime()
            Exit Sub
        End If
        Registered = True
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help6.Click
        Dim a As New frmAbout
        a.Show()
    End Sub


    Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help3.Click
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example/help/support-center.html")
        Catch ex As Exception
            MsgBox("Could not open the help file.  Please visit http://www.product.example" & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub mnuCheckUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help5.Click
        Try
            ' The inner Try keeps a failure in the upgrade message from stopping the download page
            ' from opening. UpgDate = 0 picks the expired-period message.
            Try
                If UpgDate = 0 Then
                    MsgBox("Your free upgrade period has expired.  You may need to purchase a new license to bring the new version out of trial mode.")
                Else
                    MsgBox("You may still be eligible for free updates.  Please check the email that contained your registration code to be sure.")
                End If
            Catch ex As Exception

            End Try

            System.Diagnostics.Process.Start("http://www.product.example/downloads.html")
        Catch ex As Exception
            MsgBox("Could not open the version file.  Please visit http://www.product.example" & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After starting the terminal services client, the current date and time are written into
    ''' sub-item 8 of the first selected row. An error, such as when nothing is selected, is
    ''' ignored.
    ''' </summary>
    Private Sub mnuRDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients3_5.Click
        ConnectToSelectedTS()
        Try
            lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected rows from the list and passes their names to DeleteComputers for
    ''' SelectedGroup. It then sets ShouldRefresh.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients11.Click
        Dim i As Integer
        Dim SelComputers() As String
        Dim TheSelectedItemCount As Integer = lstClients.SelectedItems.Count
        If TheSelectedItemCount > 0 Then
            If TheSelectedItemCount = 1 Then
                ReDim SelComputers(0 To 1)
                ' i is still 0 here, so the single selected item is read and removed.
                SelComputers(0) = lstClients.SelectedItems(i).Text
                Try
                    lstClients.SelectedItems(i).Remove()

                Catch ex As Exception

                End Try
                DeleteComputers(SelComputers, SelectedGroup)
            Else
                ReDim SelComputers(TheSelectedItemCount)
                ' The loop runs backwards because removing an item shrinks SelectedItems. Counting
                ' down keeps each remaining index i valid. The array has one extra slot that stays
                ' Nothing.
                For i = TheSelectedItemCount - 1 To 0 Step -1
                    SelComputers(i) = lstClients.SelectedItems(i).Text
                    Try
                        lstClients.SelectedItems(i).Remove()

                    Catch ex As Exception

                    End Try
                Next
                DeleteComputers(SelComputers, SelectedGroup)
            End If
        End If
        ShouldRefresh = True
    End Sub

    Private Sub mnuCdrive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CToolStripMenuItem.Click, DToolStripMenuItem.Click, EToolStripMenuItem.Click, FToolStripMenuItem.Click, GToolStripMenuItem.Click, HToolStripMenuItem.Click, IToolStripMenuItem.Click
        ' The drive browse runs on its own thread so the form stays responsive. The clicked menu
        ' item's text is stored as the thread name, since ThreadStart passes no argument to
        ' BrowseRemoteDrive.
        Dim browseThread As Thread = New Thread(New ThreadStart(AddressOf BrowseRemoteDrive))
        browseThread.Name = sender.Text
        browseThread.Start()
    End Sub

    Private Sub mnuPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim hostname As String
        Select Case RightTab.SelectedIndex
            Case 0
                If lstClients.SelectedItems.Count > 0 Then
                    hostname = lstClients.SelectedItems(0).SubItems(1).Text
                    ' Starts a continuous ping ("-t") in a new console window to the IP column of
                    ' the first selected row. It acts only on the first tab.
                    Shell("ping -t " & lstClients.SelectedItems(0).SubItems(1).Text, AppWinStyle.NormalFocus)
                End If
        End Select
    End Sub

End Class
