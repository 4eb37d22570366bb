' Handles troubleshooting and tool actions on the main form. Menu and button handlers gather the
' hosts selected in lstClients, either directly or through SelectedComputers and
' GetSelectedComputers. They pass those hosts to helper forms, to external programs started with
' Process.Start or Shell, or to the remote executor. Saved credentials are wiped in layers: first
' the values on PS, then each group in GroupSettings, then every computer in each group through
' gComputer. Debug logging is switched by the presence of a marker file under SettingsRoot\data,
' where the daily log file also lives, and the commands and scripts combo boxes are filled from an
' XML file and from script subfolders.
Imports System.DirectoryServices.ActiveDirectory
Imports RDPNew
Imports System.Net.Dns
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the same fixed executable path on each selected computer, in list order. The first two
    ''' entries of the array from GetUserName, looked up per host in the selected group, are passed
    ''' as the credential arguments. A failure on one host shows its message and the loop moves on,
    ''' while an error outside the inner Try ends the whole loop with no message.
    ''' </summary>
    Private Sub ExecuteCommandToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExecuteCommandToolStripMenuItem.Click
        Dim re As New remoteExec
        Dim SelComputers As New ArrayList
        ' The returned list replaces the new ArrayList created above, and each of its items is
        ' cast to lComputer below.
        SelComputers = SelectedComputers(True)
        Dim i As Integer
        Dim AuthData() As String
        Dim oComputer As lComputer
        Try
            If SelComputers.Count > 0 Then
                For i = 0 To SelComputers.Count - 1
                    oComputer = CType(SelComputers.Item(i), lComputer)
                    ' Credentials are fetched before the HostName check, so the lookup also runs
                    ' for hosts that are then skipped.
                    AuthData = GetUserName(SelectedGroup, oComputer.HostName)
                    If oComputer.HostName <> "" Then
                        Try
                            re.Execute("c:\windows\notepad.exe", oComputer.Address, AuthData(0), AuthData(1))
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FillCommands()
        ' Items are appended without clearing the combo first, so each call adds to whatever it
        ' already holds.
        Dim cs As New clsXML.Settings("Commands", SettingsRoot & "\data\commands.xml")
        Dim n As Array = cs.GetSectionNames
        ' Sorting first puts the qualifying sections into the combo in alphabetical order.
        Array.Sort(n)
        Dim si As Integer
        If n.Length > 0 Then
            For si = 0 To UBound(n)
                ' A section is listed only when its Name setting is non-empty.
                If cs.GetSettingStr(n(si), "Name", "") <> "" Then
                    cmbCommands.Items.Add(n(si))
                End If
            Next
        End If
        Try
            ' When no section qualified, Items(0) throws, and the empty Catch leaves the combo
            ' with no selection.
            cmbCommands.SelectedItem = cmbCommands.Items(0)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Lists each subfolder of ScriptsRoot that contains a script.xml, using the folder name as the
    ''' entry text.
    ''' </summary>
    Private Sub FillScriptsMenu()
        Dim dirs() As System.IO.DirectoryInfo
        Dim scriptsPath As String = ScriptsRoot
        ' A missing or unreadable ScriptsRoot leaves dirs as Nothing, so the check below skips the
        ' refill and the combo keeps its old entries.
        Try
            Dim d As New System.IO.DirectoryInfo(scriptsPath)
            dirs = d.GetDirectories
        Catch ex As Exception

        End Try

        ' The old entries are cleared only when at least one subfolder exists; with zero
        ' subfolders they remain.
        If dirs IsNot Nothing AndAlso dirs.GetLength(0) > 0 Then
            cmbScripts.Items.Clear()
            Dim i As Integer
            For i = 0 To UBound(dirs)
                If System.IO.File.Exists(dirs(i).FullName & "\script.xml") Then
                    cmbScripts.Items.Add(dirs(i).Name)
                End If
            Next

            Try
                ' This throws when no folder had a script.xml, and the Catch then leaves the combo
                ' empty and unselected.
                cmbScripts.SelectedIndex = 0
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Refills the scripts list once the editor is disposed, so script folders added or removed
    ''' there show up.
    ''' </summary>
    Private Sub ScriptEditor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScriptEditor.Disposed
        FillScriptsMenu()

    End Sub

    ''' <summary>
    ''' Clears the VNC-related values at three levels: the values on PS, then each named group in
    ''' GroupSettings, then every computer of that group through gComputer, keyed by computer and
    ''' group. Nothing changes unless the user answers Yes.
    ''' </summary>
    Private Sub ClearVNCPasswordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearVNCPasswordsToolStripMenuItem.Click
        If MsgBox("Are you sure that you would like to clear the saved VNC passwords?", MsgBoxStyle.YesNo, "Clear saved VNC passwords?") = MsgBoxResult.Yes Then
            DW("Clearing all saved VNC passwords")
            PS.Password = ""
            PS.msLoginName = ""
            PS.msLoginPassword = ""
            PS.UseWindowsLogon = False
            DW("PS Cleared")
            Dim i As Integer
            Dim groupList As New ArrayList
            groupList = PS.GetGroupsSimpleAL
            Dim gName As String = ""
            For i = 0 To groupList.Count - 1
                gName = groupList(i)
                ' An empty group name is skipped together with all of its computers.
                If gName <> "" Then
                    GroupSettings.Password(gName) = ""
                    GroupSettings.msLoginName(gName) = ""
                    GroupSettings.msLoginPassword(gName) = ""
                    GroupSettings.UseWindowsLogon(gName) = False
                    DW(gName & " Cleared")
                    Dim cName As String = ""
                    Dim comList As New ArrayList
                    comList = GroupSettings.GetComputerNames_AL(gName)
                    Dim compCount As Integer
                    ' One Try wraps the whole computer loop of a group. An exception therefore
                    ' stops clearing the remaining computers of that group, but the outer loop
                    ' still goes on to the next group.
                    Try
                        For compCount = 0 To comList.Count - 1
                            cName = comList(compCount)
                            gComputer.Password(cName, gName) = ""
                            gComputer.msLoginName(cName, gName) = ""
                            gComputer.msLoginPassword(cName, gName) = ""
                            gComputer.UseMSAuth(cName, gName) = False
                            DW(cName & " Cleared in group " & gName)
                        Next
                    Catch ex As Exception
                        DW(ex.ToString)
                    End Try

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Follows the same three-level pattern as the VNC version above, but clears only the Windows
    ''' user name and password and leaves the VNC fields untouched.
    ''' </summary>
    Private Sub ClearWindowsPasswordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearWindowsPasswordsToolStripMenuItem.Click
        If MsgBox("Are you sure that you would like to clear the saved Windows passwords?", MsgBoxStyle.YesNo, "Clear saved Windows passwords?") = MsgBoxResult.Yes Then
            DW("Clearing all saved Windows passwords")
            PS.WindowsPassword = ""
            PS.WindowsUserName = ""
            DW("PS Cleared")
            Dim i As Integer
            Dim groupList As New ArrayList
            groupList = PS.GetGroupsSimpleAL
            Dim gName As String = ""
            For i = 0 To groupList.Count - 1
                gName = groupList(i)
                If gName <> "" Then
                    GroupSettings.WindowsPassword(gName) = ""
                    GroupSettings.WindowsUserName(gName) = ""
                    DW(gName & " Cleared")
                    Dim cName As String = ""
                    Dim comList As New ArrayList
                    comList = GroupSettings.GetComputerNames_AL(gName)
                    Dim compCount As Integer
                    Try
                        For compCount = 0 To comList.Count - 1
                            cName = comList(compCount)
                            gComputer.WindowsPassword(cName, gName) = ""
                            gComputer.WindowsUserName(cName, gName) = ""
                            DW(cName & " Cleared in group " & gName)
                        Next
                    Catch ex As Exception
                        DW(ex.ToString)
                    End Try

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Toggles debug logging, using data\debug.true under SettingsRoot as the lasting switch. If
    ''' the file is absent, logging is turned on and the file is created; if it is present, logging
    ''' is turned off and the file is deleted. Afterwards the menu check mirrors ShouldDebug.
    ''' </summary>
    Private Sub LoggingEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggingEnabledToolStripMenuItem.Click
        Dim ptr As String = SettingsRoot & "\data\debug.true"
        If System.IO.File.Exists(ptr) = False Then
            ' ShouldDebug is set before the file is created, so logging is on for this session
            ' even if creating the file fails.
            ShouldDebug = True
            DW("Debugging enabled per user request")
            Try
                ' File.Create returns an open FileStream, and Close releases it so the marker file
                ' is not held open.
                System.IO.File.Create(ptr).Close()
            Catch ex As Exception
                MsgBox("Error creating " & ptr & " " & ex.ToString)
            End Try

        Else
            If System.IO.File.Exists(ptr) = True Then
                DW("Disabling Debugging per user request")
                Try
                    System.IO.File.Delete(ptr)
                Catch ex As Exception
                    DW("Error deleting " & ptr & " " & ex.ToString)
                End Try

                ' This runs after the delete attempt whether or not it succeeded, and any delete
                ' error is passed to DW before it.
                ShouldDebug = False
            End If
        End If
        LoggingEnabledToolStripMenuItem.Checked = ShouldDebug
    End Sub

    Private Sub ViewDebugLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewDebugLogToolStripMenuItem.Click
        ' The date parts are not zero-padded, so month 3 and day 5 give a name ending in .3.5.log
        ' rather than .03.05.log.
        Dim logLocation As String = SettingsRoot & "\data\" & Now.Year & "." & Now.Month & "." & Now.Day & ".log"
        If System.IO.File.Exists(logLocation) = True Then
            Try
                DW("Viewing " & logLocation)
                ' The path is wrapped in quotes so that a SettingsRoot containing spaces still
                ' reaches notepad as one argument.
                Process.Start("notepad.exe", """" & logLocation & """")
            Catch ex As Exception

            End Try



        End If
    End Sub


    ''' <summary>
    ''' Rescans only the selected rows whose second column passes IsValidIP, passing the
    ''' first-column text of each. CaughtEnding is reset before a new frmScanning is built for the
    ''' selected group, started and shown; if no row qualifies, no form is created.
    ''' </summary>
    Private Sub RescanSelectedComputers()
        Dim SelectedComps As New ArrayList
        If lstClients.SelectedItems.Count > 0 Then
            Dim ii As Integer
            For ii = 0 To lstClients.SelectedItems.Count - 1
                If IsValidIP(lstClients.SelectedItems(ii).SubItems(1).Text) = True Then
                    SelectedComps.Add(lstClients.SelectedItems(ii).Text)
                End If
            Next
        End If
        If SelectedComps.Count > 0 Then
            CaughtEnding = False
            ScanningStatus = New frmScanning(SelectedComps, SelectedGroup)
            ScanningStatus.Start()
            ScanningStatus.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Collects the first-column text of every selected row. With nothing selected, no form opens;
    ''' otherwise Show is called before Go.
    ''' </summary>
    Private Sub UpdateMACAddressesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateMACAddressesToolStripMenuItem.Click
        Dim List As New ArrayList
        Dim i As Integer
        Try
            For i = 0 To lstClients.SelectedItems.Count - 1
                List.Add(lstClients.SelectedItems(i).Text)
            Next
        Catch ex As Exception

        End Try
        If List.Count > 0 Then
            Dim mf As New frmResolveMACAddresses(List, SelectedGroup)
            mf.Show()
            mf.Go()
        End If


    End Sub

    Private Sub btnVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVNC.Click
        Try
            ' An empty or missing VNCPath makes Process.Start throw, and the empty Catch ignores
            ' it.
            Process.Start(PS.VNCPath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With TabbedRDP on, the handler asks for a host and port and calls QuickRDP, and a
    ''' non-numeric port falls back to 3389, the standard RDP port. IsNumeric also accepts text such
    ''' as 1.5, which CInt rounds to 2. With TabbedRDP off, mstsc.exe is started from the system
    ''' directory without arguments.
    ''' </summary>
    Private Sub btnRDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRDP.Click
        If PS.TabbedRDP = True Then
            Dim DialogFull As New dlgQuickRDP
            DialogFull.ShowDialog()
            If DialogFull.DialogResult = DialogResult.OK Then
                Dim HostName As String = DialogFull.cmbQuickConnect.Text
                Dim Port As String = DialogFull.TextBox1.Text
                If IsNumeric(Port) = False Then
                    Port = "3389"
                End If
                QuickRDP(HostName, CInt(Port))
            End If
        Else
            Dim rdpPath As String = Environment.SystemDirectory
            rdpPath = rdpPath & "\mstsc.exe"
            Try
                Process.Start(rdpPath)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub PingComputerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PingComputerToolStripMenuItem.Click
        Dim index As Integer = RightTab.SelectedIndex
        ' Acts only while the first tab is showing. It pings the first selected row, using its
        ' second column as the address and its first column as the host name.
        If index = 0 Then
            If lstClients.SelectedItems.Count > 0 Then
                Try
                    Dim CIP As String = lstClients.SelectedItems.Item(0).SubItems(1).Text
                    Pinger = New frmPing(CIP, lstClients.SelectedItems(0).Text, SelectedGroup)
                    Pinger.Show()
                    Pinger.Start()
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' When minimize-to-tray is on and the window has just been minimized, the tray menu is rebuilt
    ''' from the fixed items. The scan-groups and clients menus are then refilled, the tray icon is
    ''' shown and the form is hidden.
    ''' </summary>
    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        SplitContainer2.SuspendLayout()
        Try
            If PS.MinimizeToTray = True Then
                If WindowState = FormWindowState.Minimized Then
                    TrayMenu.MenuItems.Clear()
                    TrayMenu.MenuItems.AddRange(New MenuItem() {Task1, Task2, MenuItem18, Task4, MenuItem21, Task3})
                    FillScangroupsMenu()
                    FillclientsMenus()
                    TrayIcon.Visible = True
                    Visible = False

                End If
            End If
        Catch ex As Exception

        End Try
        ' ResumeLayout sits after the Try block, so it always pairs with the SuspendLayout above,
        ' even when the tray setup throws.
        SplitContainer2.ResumeLayout(True)
    End Sub

    Private Sub Groups7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups7.Click
        Dim Form As New frmSearchingForUser
        Form.Show()
    End Sub

    Private Sub SSHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSHToolStripMenuItem.Click, Clients3_7.Click
        ConnectToSSH()
    End Sub
    ''' <summary>
    ''' Opens putty.exe from the application folder against the Address of the first selected
    ''' computer. An empty selection makes Item(0) throw, and the empty Catch swallows it.
    ''' </summary>
    Private Sub ConnectToSSH()
        Dim puttyCommand As String = Application.StartupPath & "\putty.exe"
        Dim selectedHosts As New ArrayList
        selectedHosts = SelectedComputers(False)

        Dim oComputer As lComputer
        Try
            oComputer = selectedHosts.Item(0)
            If oComputer.Address <> "" Then
                ' Double quotes are removed from the address before it is wrapped in quotes, so it
                ' stays a single command-line argument.
                puttyCommand = puttyCommand & " """ & Replace(oComputer.Address, """", "") & """"
                Shell(puttyCommand, AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like ConnectToSSH, but takes the first string from GetSelectedComputers and appends
    ''' -telnet. A Nothing or empty result makes CS(0) throw, which the inner Catch absorbs.
    ''' </summary>
    Private Sub ConnecttoTelnet()
        Try
            Dim CS() As String = GetSelectedComputers(False)
            Try
                Shell(Application.StartupPath & "\putty.exe """ & Replace(CS(0), """", "") & """ -telnet", AppWinStyle.NormalFocus)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub VNCDeploymentToolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VNCDeploymentToolToolStripMenuItem.Click
        Dim p As New frmSelectProfile
        p.Show()
    End Sub

    Private Sub ProfileEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the form that saves a VNC password as a .reg file for the VNC servers.
    ''' </summary>
    Private Sub mnuVNCPasswordFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools5.Click
        Dim PassForm As New frmVNCPass
        PassForm.Show()
    End Sub
    ''' <summary>
    ''' Reports whether PS.ProfilePath contains at least one subfolder. A missing folder is created
    ''' and counted as having no profiles, and a failure to create it shows the error and returns
    ''' False.
    ''' </summary>
    Private Function ProfilesExist() As Boolean
        Dim path As String = PS.ProfilePath
        Dim DI As System.IO.DirectoryInfo
        Dim dirs() As System.IO.DirectoryInfo

        Try
            If System.IO.Directory.Exists(path) = False Then
                System.IO.Directory.CreateDirectory(path)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Failed to create the profiles directory.  The error was: " & ex.Message)
            Return False
        End Try
        DI = New System.IO.DirectoryInfo(path)
        ' GetDirectories sits outside any Try, so an error while listing the folder reaches the
        ' caller.
        dirs = DI.GetDirectories()

        Try
            If dirs.Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try

    End Function

    Private Sub DeployToSelectedComputersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RemoveVNCFromSelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Starts mstsc.exe with /v: and the quoted host name, with any quotes inside the name removed
    ''' first; groupName is not used here.
    ''' </summary>
    Private Sub Pinger_ConnectRDP(ByVal HostName As String, ByVal groupName As String) Handles Pinger.ConnectRDP
        Dim rdpPath As String = Environment.SystemDirectory
        rdpPath = rdpPath & "\mstsc.exe"
        Try
            Shell(rdpPath & " /v:""" & Replace(HostName, """", "") & """", AppWinStyle.MinimizedFocus)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Pinger_ConnectVNC(ByVal HostName As String, ByVal groupName As String) Handles Pinger.ConnectVNC
        ConnectToVNC(False, False, HostName, groupName)
    End Sub

    Private Sub Pinger_RunCommand(ByVal HostName As String, ByVal groupName As String, ByVal CommandName As String) Handles Pinger.RunCommand
        RunCustomCommand(CommandName, HostName, groupName)
    End Sub
    ''' <summary>
    ''' Opens a ping window for the reboot form's host, setting RunCommandOnUp before Start is
    ''' called.
    ''' </summary>
    Private Sub RebootForm_PingComputer(ByVal Address As String, ByVal HostName As String, ByVal GroupName As String) Handles RebootForm.PingComputer
        Pinger = New frmPing(Address, HostName, GroupName)
        Pinger.Show()
        Pinger.RunCommandOnUp = True
        Pinger.Start()
    End Sub

    Private Sub StatusPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' On any tab other than the one titled Managed List, selects the inner RDP control of each
    ''' SelrolioRDP or SelrolioRDP_old found on that page. Errors for a single control are passed to
    ''' DW, and any other errors are ignored.
    ''' </summary>
    Private Sub CaptureTermControl()
        Try
            If RightTab.Pages(RightTab.SelectedIndex).Text <> "Managed List" Then
                Try
                    For Each ctl As Control In RightTab.Pages(RightTab.SelectedIndex).Controls
                        Try
                            If TypeOf ctl Is SelrolioRDP Then
                                Dim RDP As SelrolioRDP = CType(ctl, SelrolioRDP)
                                RDP.RDP.Select()
                            ElseIf TypeOf ctl Is SelrolioRDP_old Then
                                Dim RDP As SelrolioRDP_old = CType(ctl, SelrolioRDP_old)
                                RDP.RDP.Select()
                            End If
                        Catch ex As Exception
                            DW(ex.ToString)
                        End Try

                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disposes every tab page whose AccessibleDescription equals ID. Layout is suspended for the
    ''' whole pass and resumed once at the end.
    ''' </summary>
    Private Sub TermTab_ShouldClose(ByVal ID As String)
        RightTab.SuspendLayout()
        Dim vTab As PureComponents.EntrySet.Controls.TabPage
        For Each vTab In RightTab.Pages
            If vTab.AccessibleDescription = ID Then
                vTab.Dispose()
            End If
        Next
        RightTab.ResumeLayout(True)
    End Sub


    Private Sub btnNewDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing opens unless a group is selected, and init gets an empty first argument together
        ' with that group.
        If SelectedGroup <> "" Then
            Me.Cursor = Cursors.WaitCursor
            ComputerPropertiesForm = New frmComputerProperties()
            ComputerPropertiesForm.init("", SelectedGroup)
            ComputerPropertiesForm.Show()
        End If

    End Sub

    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click
        GroupPropertiesForm = New frmGroupProperties
        GroupPropertiesForm.Show()

    End Sub

    ''' <summary>
    ''' When the dialog returns OK with a non-empty name, the domain is added as a group if it is
    ''' new. It is then marked as a domain, given the dialog's ActiveDirectory choice and port 5900,
    ''' the default VNC port. FillDomains runs even when the dialog is cancelled.
    ''' </summary>
    Private Sub btnNewNetworkPlace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewNetworkPlace.Click
        Dim dlgDomain As New dlgGetDomainName
        dlgDomain.ShowDialog()
        If dlgDomain.DialogResult = DialogResult.OK Then
            Dim Domain As String = dlgDomain.DomainName
            DW("Wants to add a new domain: " & Domain)
            If Domain <> "" Then
                If GroupSettings.GroupExists(Domain) = False Then
                    GroupSettings.AddGroup(Domain)
                End If
                GroupSettings.IsDomain(Domain) = True
                GroupSettings.IsActiveDirectory(Domain) = dlgDomain.ActiveDirectory
                GroupSettings.PortNum(Domain) = "5900"
            End If
        End If
        FillDomains()

    End Sub
    Private Sub btnCommandsManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CustomCommandsEditor = New frmAddCommand
        CustomCommandsEditor.Show()

    End Sub
    ''' <summary>
    ''' Sets the splitter to 30 pixels when the toolbox is collapsed and to 200 when it is expanded,
    ''' ignoring errors such as a distance outside the allowed range.
    ''' </summary>
    Private Sub ToolBox_Minimalize(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBox.Minimalize
        Try
            If ToolBox.Maximalized = False Then
                SplitContainer1.SplitterDistance = 30
            Else
                SplitContainer1.SplitterDistance = 200
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Applies the same 30 or 200 split as the minimize handler, but without a Try.
    ''' </summary>
    Private Sub ToolBox_Restore(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBox.Restore
        If ToolBox.Maximalized = False Then
            SplitContainer1.SplitterDistance = 30
        Else
            SplitContainer1.SplitterDistance = 200
        End If
    End Sub

    Private Sub ToolBox_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBox.SizeChanged

    End Sub

    ''' <summary>
    ''' Matches TermTab_ShouldClose but without suspending the tab control's layout.
    ''' </summary>
    Private Sub TermTab_old_ShouldClose(ByVal ID As String)
        Dim vTab As PureComponents.EntrySet.Controls.TabPage
        For Each vTab In RightTab.Pages
            If vTab.AccessibleDescription = ID Then
                vTab.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the form closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub

    ''' <summary>
    ''' Opens a speed test for the first selected name, and exits when GetSelectedComputers returns
    ''' Nothing.
    ''' </summary>
    Private Sub SpeedTestToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedTestToolStripMenuItem.Click
        Dim cName() As String = GetSelectedComputers(True)
        If cName Is Nothing Then Exit Sub
        Dim sf As New frmSpeedTest2(cName(0))
        sf.Show()
    End Sub
    ''' <summary>
    ''' Reads SettingsDataPath from the current user's registry key opened below, and is Shared so
    ''' it can be called without a form instance. CreateSubKey creates the key if it is absent. A
    ''' registry error leaves the empty string, while a missing value makes GetValue return Nothing.
    ''' </summary>
    Private Shared Function InitialSettingsRoot() As String
        Dim temp As String = ""
        Try
            Dim rKey As Microsoft.Win32.RegistryKey
            rKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
            temp = rKey.GetValue("SettingsDataPath")
            rKey.Close()
        Catch ex As Exception

        End Try
        Return temp
    End Function

End Class
