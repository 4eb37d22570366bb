' Builds VNC viewer settings files on the user's desktop and handles several menu and navigator
' actions of the main form. CreateShortcut resolves each selected computer to a host or IP, viewer
' path, port, encrypted password, plugin and switch options, then writes them into a per-computer
' .boz file through AddToINI, using the tmpPath field set just before the writes. The navigator
' double-click handler dispatches on item text to connect, deploy, ping, reboot, capture or open
' forms. The Wake-on-LAN handler resolves MAC addresses before sending packets.
Imports Ascend
Imports AxMSTSCLib
Imports System.DirectoryServices
Imports System.IO
Imports System.ServiceProcess
Imports System.Management
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports clsNetwork.clsAD
Imports CubicOrange.Windows.Forms.ActiveDirectory
Imports clsDatabase
Imports clsDlFake.clsDlFake
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables and Constants"
#End Region

#Region "Create Shortcut"
    ' This function will create a VNC shortcut on the Desktop
    Private Sub CreateShortcut(ByVal Computername As String, ByVal Groupname As String)

        ' An empty group argument falls back to the group currently selected in the UI, so every
        ' gComputer and GroupSettings lookup below is keyed by a non-empty group whenever one is
        ' selected.
        If Groupname = "" Then Groupname = SelectedGroup
        DW("Running Standard VNC Authentication method")

        Dim Selected(,) As String
        ' With no computer name the list selection drives the loop, and nothing happens when
        ' nothing is selected; otherwise a single row is built from the given name.
        If Computername = "" Then
            If lstClients.SelectedItems.Count < 1 Then Exit Sub
            Selected = GetSelComputers(False)
        Else
            ' ReDim (1, 3) gives two rows; only row 0 is filled, so row 1 stays empty and is
            ' skipped by the Selected(a, 0) <> "" test in the loop.
            ReDim Selected(1, 3)
            ' For an IP argument, column 0 holds the resolved host name and column 1 the IP; for a
            ' plain name, column 0 holds the name and the other columns are set to zero.
            If IsValidIP(Computername) Then
                Selected(0, 0) = GroupSettings.GetHostNameFromIP(Computername, Groupname)
                Selected(0, 1) = Computername
                Selected(0, 2) = 1
            Else
                Selected(0, 0) = Computername
                Selected(0, 1) = 0
                Selected(0, 2) = 0
            End If
        End If
        Dim i, a As Integer
        For a = 0 To UBound(Selected)
            If Selected(a, 0) <> "" Then
                Dim useIp As Boolean = False
                Dim tmpComputer As String = Selected(a, 0)
                PS.Flush()
                useIp = ShouldUseIP(tmpComputer, Groupname)
                ' Viewer executable priority: the computer's own viewer path if that file exists,
                ' then the group's viewer path if it exists, else the default from FinalVNCPath.
                Dim VNCApp = FinalVNCPath()

                If File.Exists(gComputer.ViewerPath(tmpComputer, Groupname)) Then
                    VNCApp = gComputer.ViewerPath(tmpComputer, Groupname)
                ElseIf File.Exists(GroupSettings.ViewerPath(Groupname)) Then
                    VNCApp = GroupSettings.ViewerPath(Groupname)
                End If


                ' The IP is used only when ShouldUseIP allows it and the stored address is
                ' non-empty, not the "..." placeholder, and a valid IP; every other case falls
                ' back to the computer name.
                If useIp = False Then
                    CurrentServer = gComputer.Computer(tmpComputer, Groupname)
                Else
                    If gComputer.IPAddress(tmpComputer, Groupname) <> "" _
                    And gComputer.IPAddress(tmpComputer, Groupname) <> "..." Then

                        If IsValidIP(gComputer.IPAddress(tmpComputer, Groupname)) Then
                            CurrentServer = gComputer.IPAddress(tmpComputer, Groupname)
                        Else
                            CurrentServer = gComputer.Computer(tmpComputer, Groupname)
                        End If
                    Else
                        CurrentServer = gComputer.Computer(tmpComputer, Groupname)
                    End If
                End If
                ' An empty server, or answering No to the ping prompt below, leaves the whole sub,
                ' so the remaining selected computers get no shortcut and the final message is not
                ' shown.
                If CurrentServer = "" Then
                    MsgBox("You selection did not have a valid hostname or IP address!")
                    Exit Sub
                End If
                Dim PingTry As Boolean = sPing(CurrentServer)
                If PingTry = False Then
                    If MsgBox("Can not ping. Would you still like to connect to " & CurrentServer, MsgBoxStyle.YesNo, CurrentServer) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                Dim ipAddress As String = gComputer.IPAddress(tmpComputer, Groupname)
                Dim vp = VNCLoginSettings(gComputer.Computer(tmpComputer, Groupname), Groupname)

                Dim sp As String
                Dim Port As String
                ' Continue For skips only this computer, unlike the Exit Sub paths above.
                Try
                    ' If encryption throws, no shortcut is written for this computer.
                    sp = strEncPass(vp.Password, False)
                Catch ex As Exception
                    MsgBox("The password for " & tmpComputer & " could not be prepared, so no shortcut was created for it.")
                    Continue For
                End Try
                Port = gComputer.PortNum(tmpComputer, Groupname)
                ' A blank stored port defaults to 5900.
                If Port = "" Then Port = "5900"

                ' The file is named after the computer on the desktop; an existing file is deleted
                ' first so the INI writes below start from an empty file.
                Try
                    Dim deskInfo As New System.IO.DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
                    tmpPath = deskInfo.FullName & "\" & gComputer.Computer(tmpComputer, Groupname) & ".boz"
                    If File.Exists(tmpPath) Then File.Delete(tmpPath)
                Catch ex As Exception
                End Try

                ' A per-computer "true" uses its named plugin, found next to the viewer
                ' executable; "false" turns plugins off; any other value, such as empty, defers to
                ' the group setting with a fixed plugin file name.
                Select Case LCase(gComputer.UseDSM(tmpComputer, Groupname))
                    Case "true"
                        Dim DSMPlugin As String = gComputer.DSMPlugin(tmpComputer, Groupname)
                        AddToINI("options", "DSMPlugin", Path.GetDirectoryName(VNCApp) & "\" & DSMPlugin & ".dsm", tmpPath)
                        AddToINI("options", "UseDSMPlugin", 1, tmpPath)
                    Case "false"
                        AddToINI("options", "UseDSMPlugin", 0, tmpPath)
                    Case Else
                        If GroupSettings.UseDSM(Groupname) Then
                            AddToINI("options", "DSMPlugin", Path.GetDirectoryName(VNCApp) & "\msrc4plugin_noreg.dsm", tmpPath)
                            AddToINI("options", "UseDSMPlugin", 1, tmpPath)
                        End If
                End Select

                Dim Switches As String
                Dim VNCSplit() As String
                ' Switch source priority: the computer's own command line when override is set,
                ' then the group switches if non-empty, then the PS default. Slashes become dashes
                ' so both switch styles split the same way.
                If gComputer.OverrideCommandLine(tmpComputer, Groupname) Then
                    Switches = gComputer.CommandLine(tmpComputer, Groupname)
                    Switches = Replace(Switches, "/", "-")
                    VNCSplit = Split(Switches, "-")
                Else
                    If GroupSettings.Switches(Groupname) <> "" Then
                        Switches = GroupSettings.Switches(Groupname)
                        Switches = Replace(Switches, "/", "-")
                        VNCSplit = Split(Switches, "-")
                    Else
                        Switches = PS.Switches
                        Switches = Replace(Switches, "/", "-")
                        VNCSplit = Split(Switches, "-")
                    End If
                End If
                'Process the Switches
                For i = 0 To UBound(VNCSplit)
                    Try
                        VNCSplit(i) = Trim(VNCSplit(i))
                        VNCSplit(i) = Replace(VNCSplit(i), "-", "")
                        Dim Parts() As String = Split(VNCSplit(i), " ")
                        Dim Part1 As String
                        Dim Part2 As String = ""
                        ' A piece without a value throws on Parts(1); the catch leaves Part2
                        ' empty.
                        Try
                            Part1 = Parts(0)
                            Part2 = Parts(1)
                        Catch ex As Exception

                        End Try
                        Part1 = LCase(Part1)
                        Try
                            If Part1 <> "" Then
                                Select Case Part1
                                    Case "scale"
                                        AddToINI("options", "scale", Part2, tmpPath)
                                        AddToINI("options", "scale_num", "1", tmpPath)
                                        AddToINI("options", "scale_den", Part2, tmpPath)
                                        AddToINI("options", "ServerScale", Part2, tmpPath)
                                    Case "8bit"
                                        AddToINI("options", "autodetect", "0", tmpPath)
                                        AddToINI("options", "8bit", "3", tmpPath)
                                    Case Else
                                        ' A flag without a value is written as 1, so "-viewonly"
                                        ' becomes viewonly=1 in the options section.
                                        If Part2 = "" Then Part2 = 1
                                        AddToINI("options", Part1, Part2, tmpPath)
                                End Select

                                ' Any switch containing "color" also turns off autodetect; for
                                ' example "256colors" writes 256colors=1, then autodetect=0, then
                                ' 8bit=1 from the mapping below.
                                If InStr(Part1, "color") Then
                                    AddToINI("options", "autodetect", "0", tmpPath)

                                End If
                                Select Case Part1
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

                ' Connection values are written after the switch loop, so they use the server
                ' chosen above rather than anything in the switches.
                AddToINI("connection", "host", CurrentServer, tmpPath)
                AddToINI("connection", "port", Port, tmpPath)
                ' The encrypted password is stored only when the computer does not use MS
                ' authentication.
                If gComputer.UseMSAuth(tmpComputer, Groupname) = False Then
                    AddToINI("connection", "Password", sp, tmpPath)
                End If
                ' Proxy settings are written only when both host and port are set for the group.
                If GroupSettings.ProxyHost(Groupname) <> "" And GroupSettings.ProxyPort(Groupname) <> "" Then
                    AddToINI("connection", "proxyhost", GroupSettings.ProxyHost(Groupname), tmpPath)
                    AddToINI("connection", "proxyport", GroupSettings.ProxyPort(Groupname), tmpPath)
                    AddToINI("options", "UseProxy", "1", tmpPath)
                End If
                AddToINI("options", "nostatus", "1", tmpPath)
                Dim Scale As Integer
                ' A stored ratio such as "1/3" maps to 3; with no stored ratio the checked menu
                ' item decides, and the last checked one wins. Scale stays 0 when nothing matches,
                ' and then ServerScale is not written here.
                If gComputer.Scale(tmpComputer, Groupname) <> "" Then
                    Select Case gComputer.Scale(tmpComputer, Groupname)
                        Case "1/1"
                            Scale = 1
                        Case "1/2"
                            Scale = 2
                        Case "1/3"
                            Scale = 3
                        Case "1/4"
                            Scale = 4
                    End Select
                Else
                    If mnu11.Checked Then Scale = 1
                    If mnu12.Checked Then Scale = 2
                    If mnu13.Checked Then Scale = 3
                    If mnu14.Checked Then Scale = 4
                End If

                If Scale > 0 Then
                    AddToINI("options", "ServerScale", Scale, tmpPath)
                End If
                AddToINI("options", "ExitCheck", "0", tmpPath)
                AddToINI("options", "Sponsor", "0", tmpPath)

            End If
        Next
        ' Shown once after the loop, including when some computers were skipped by Continue For.
        MsgBox("A shortcut for the selected computer(s) has been created on your desktop.")

    End Sub
#End Region


    ''' <summary>
    ''' An empty host name tells the properties form to start a new computer entry in the selected
    ''' group.
    ''' </summary>
    Private Sub ManuallyAddedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If SelectedGroup <> "" Then
            ComputerPropertiesForm = New frmComputerProperties
            ComputerPropertiesForm.init("", SelectedGroup)
            ComputerPropertiesForm.Show()
        End If
    End Sub


    Private Sub IPNetworkScanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A scan starts only when a group is selected and its name is non-empty.
        If GroupSelected() Then
            If SelectedGroup <> "" Then StartScan(True, SelectedGroup)
        End If
    End Sub

#Region "CreateVNCDesktopShortcutToolStripMenuItem_Click"
    ''' <summary>
    ''' Both the menu item and Clients3_4 build shortcuts for the current list selection in the
    ''' selected group.
    ''' </summary>
    Private Sub CreateVNCDesktopShortcutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateVNCDesktopShortcutToolStripMenuItem.Click, Clients3_4.Click
        CreateShortcut("", SelectedGroup)
    End Sub
#End Region

#Region "mf_Endwait"
    ''' <summary>
    ''' Hides the wait panel and cursor when the Endwait event fires; mf_startWait shows them again.
    ''' </summary>
    Private Sub mf_Endwait() Handles mf.Endwait
        Me.UseWaitCursor = False
        WaitPanel.Visible = False
    End Sub
#End Region

#Region "mf_startWait"
    Private Sub mf_startWait() Handles mf.startWait
        Me.UseWaitCursor = True
        WaitPanel.Visible = True
    End Sub
#End Region

#Region "SetPasswordsToolStripMenuItem_Click"
    Private Sub SetPasswordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPasswordsToolStripMenuItem.Click
        StartWizard = New frmWizard
        StartWizard.Show()
    End Sub

#End Region

#Region "CaptureScreenToolStripMenuItem_Click"
    Private Sub CaptureScreenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CaptureScreenToolStripMenuItem.Click
        Dim Groupname As String
        Dim t As Integer
        Groupname = SelectedGroup
        Dim Comp() As String
        ' Opens one snapshot window per non-empty selected name; a Nothing result means no
        ' selection and ends the handler.
        Comp = GetSelectedComputers(True)
        If Comp Is Nothing Then Exit Sub
        For t = 0 To UBound(Comp)
            If Comp(t) <> "" Then
                Dim CaptureForm As New frmSnapShot(Comp(t), Groupname)
                CaptureForm.Show()
            End If
        Next
    End Sub
#End Region

#Region "AccessNavigator1_ItemDoubleClick"
    Private Sub AccessNavigator1_ItemDoubleClick(ByVal sender As Object, ByVal e As PureComponents.ActionSet.Navigators.GroupEventArgs)

        lstClients.Focus()
        ' Dispatches on the navigator item's visible text, so renaming an item in the navigator
        ' changes which branch runs.
        Select Case e.Item.Text
            Case "VNC Remote Control"
                ConnectToVNC(False)

                Try
                    ' Column 8 of the first selected row gets the connection time; the catch
                    ' absorbs a missing selection or column.
                    lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString

                Catch ex As Exception

                End Try
            Case "Remote Desktop"
                ConnectToSelectedTS()
                Try
                    lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
                Catch ex As Exception

                End Try
            Case "Deploy VNC"
                DeployToSelected()
            Case "VNC Deployment Editor"
                Dim SelectProfForm As New frmSelectProfile
                SelectProfForm.Show()
            Case "Remove VNC"
                RemoveVNCFromSelected()
            Case "Enable RDP Access"
                Dim t As Integer
                Dim Comp() As String
                Comp = GetSelectedComputers(True)
                Try
                    ' Only the first selected computer is used; a Nothing array throws here and is
                    ' absorbed by the catch.
                    If Comp(0) <> "" Then
                        Dim RDPForm As New frmEnableRDP(Comp(0))
                        RDPForm.Show()
                    End If
                Catch ex As Exception
                End Try

            Case "Ping Computer"
                Dim LVI As ListViewItem
                For Each LVI In lstClients.SelectedItems
                    ' One ping window per selected row, with the first column's text passed as
                    ' both name arguments.
                    Pinger = New frmPing(LVI.SubItems(0).Text, LVI.SubItems(0).Text, SelectedGroup)
                    Pinger.Show()
                    Pinger.Start()
                Next
            Case "Screen Capture"
                Dim Groupname As String
                Dim t As Integer
                Groupname = SelectedGroup
                Dim Comp() As String
                Comp = GetSelectedComputers(True)
                If Comp Is Nothing Then Exit Sub
                For t = 0 To UBound(Comp)
                    If Comp(t) <> "" Then
                        Dim CaptureForm As New frmSnapShot(Comp(t), Groupname)
                        CaptureForm.Show()
                    End If
                Next
            Case "New Managed Group"
                GroupPropertiesForm = New frmGroupProperties
                GroupPropertiesForm.Show()
            Case "Reboot Computer"

                Dim RebootComputers As String() = GetSelectedComputers(False)
                If RebootComputers Is Nothing Then Exit Sub
                ' The reboot wizard takes an ArrayList, so the array is wrapped.
                Dim StringArrayToList As New ArrayList(RebootComputers)
                RebootForm = New frmRebootWizard(StringArrayToList)
                RebootForm.Show()
            Case "Computer Properties"
                If Me.lstClients.SelectedItems.Count > 0 And SelectedGroup <> "" Then
                    Dim idx As Integer = lstClients.SelectedItems(0).Index

                    Dim hostname As String
                    Dim groupname As String
                    Try
                        groupname = SelectedGroup
                        hostname = lstClients.SelectedItems(0).Text
                    Catch
                        Exit Sub
                    End Try

                    ComputerPropertiesForm = New frmComputerProperties
                    ComputerPropertiesForm.init(hostname, groupname)
                End If
            Case "New Computer"
                If SelectedGroup <> "" Then
                    Me.Cursor = Cursors.WaitCursor
                    ComputerPropertiesForm = New frmComputerProperties
                    ComputerPropertiesForm.init("", SelectedGroup)
                    ComputerPropertiesForm.Show()
                End If
            Case "Computer Management"
                Dim Comps() As String = GetSelectedComputers(True)
                Try
                    If Comps.Length > 0 Then
                        Dim i As Integer
                        ' Management Console is opened only for selected computers that answer a
                        ' ping, and only when compmgmt.msc exists in the system directory; it is
                        ' pointed at the remote machine through /computer=.
                        For i = 0 To UBound(Comps)
                            If Comps(i) <> "" Then
                                Dim tmpCompName As String = Comps(i)
                                If sPing(tmpCompName) = True Then

                                    Dim CMFile As String = System.Environment.SystemDirectory & "\compmgmt.msc"
                                    If System.IO.File.Exists(CMFile) Then

                                        DW("mmc.exe " & CMFile & " /s /computer=" & tmpCompName)
                                        Dim proc As New Process
                                        Dim psi As New ProcessStartInfo("mmc.exe", CMFile & " /s /computer=" & tmpCompName)
                                        psi.UseShellExecute = True
                                        psi.WindowStyle = ProcessWindowStyle.Normal
                                        psi.WorkingDirectory = System.Environment.SystemDirectory.ToString()
                                        proc.StartInfo = psi
                                        proc.Start()

                                    End If
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try
            Case Else
                Try
                    ' Items whose parent group is "Custom Commands" run the command named by the
                    ' item text; the catch covers items without a parent.
                    If e.Item.Parent.Text = "Custom Commands" Then
                        RunCustomCommand(e.Item.Text)
                    End If
                Catch ex As Exception
                End Try
        End Select

    End Sub
#End Region

#Region "ToolStripMenuItem27_Click"
    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_SendWakeOnLAN.Click
        Dim Group As String
        Dim LVI As ListViewItem
        Dim Mac As String
        Dim WakeOnLAN As New clsNetwork.LanWaker
        ' Wake-on-LAN runs only from the clients tab (index 0); other tabs do nothing.
        Select Case RightTab.SelectedIndex
            Case 0 'lstClients
                If lstClients.SelectedItems.Count <= 0 Then Exit Sub
                For Each LVI In lstClients.SelectedItems
                    ' Rows with an empty second column are skipped; that column feeds both the
                    ' live MAC lookup and the broadcast target.
                    If LVI.SubItems(1).Text <> "" Then
                        Try
                            Try
                                ' An all-zero MAC marks an unresolved address: a failed live
                                ' lookup falls back to it, and then the MAC stored for the
                                ' computer in the group is tried.
                                Mac = clsNetwork.clsStuff.GetMac(LVI.SubItems(1).Text)
                            Catch ex As Exception
                                Mac = "00-00-00-00-00-00"
                            End Try

                            If Mac = "00-00-00-00-00-00" Then
                                Mac = gComputer.Mac(LVI.SubItems(0).Text, SelectedGroup)

                            End If

                            If Mac <> "00-00-00-00-00-00" Then
                                ' Dashes are stripped before sending, so "00-11-22-33-44-55" is
                                ' passed as "001122334455".
                                Mac = Replace(Mac, "-", "")
                                Dim Response As String = clsNetwork.LanWaker.SendWOL(Mac, WakeOnLANTarget(LVI.SubItems(1).Text))
                                If Response = "Done" Then
                                    If MsgBox("WOL was sent to " & LVI.SubItems(0).Text & ". Would you like to ping with the option to automatically connect?", MsgBoxStyle.YesNo, "Wake On Lan Status") = MsgBoxResult.Yes Then
                                        Pinger = New frmPing(LVI.SubItems(0).Text, LVI.SubItems(0).Text, SelectedGroup)
                                        Pinger.Show()
                                        ' RunCommandOnUp is set before Start so the ping window
                                        ' can act as soon as the machine answers.
                                        Pinger.RunCommandOnUp = True
                                        Pinger.Start()
                                    End If
                                End If
                            Else
                                MsgBox("I couldn't resolve the computer's MAC address and it's not in the database and the computer is not currently listening to pings.")
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
        End Select

    End Sub
#End Region

End Class
