' Handles the main form's tool and tray menus. The menu handlers act on the computers picked in
' the client list, through the shared SelectedGroup and lstClients. They start the VNC viewer or
' msinfo32, edit a remote boot.ini over the c$ admin share, and open wizard and import forms whose
' Closed events refresh the group and client lists. The tray menu is rebuilt in a fixed order, so
' the group submenu sits at index 3. That submenu must be filled with group names before each
' group gets its client entries. Picking a client from the tray connects using the client's text
' and its parent group's text.
#Region "Imports"

Imports System.IO
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Timers
Imports EldaRix.VNCScanSettings
Imports EldaRix.vncscan.Pinger
Imports EldaRix.vncscan.Security
Imports EldaRix.vncscan.VPN

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Menus"

    ''' <summary>
    ''' Starts the configured viewer with -listen so it waits for incoming connections; if the
    ''' launch fails, nothing is reported.
    ''' </summary>
    Private Sub mnuListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools7.Click
        Try
            System.Diagnostics.Process.Start(PS.VNCPath, "-listen")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Boots the first selected computer into safe mode with networking by editing its boot.ini
    ''' over the admin share. It then registers the VNC services for safe boot, leaves a restore
    ''' script on the target's C: drive and can reboot the machine.
    ''' </summary>
    Private Sub mnuRebootSafemode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRebootSafemode.Click

        Dim ComputerName As String
        Dim Message As String

        Message = "Are you sure?  If you choose yes, the computer will enter safe mode when rebooted next.  The computer will reboot into safe mode every time until you set the boot.ini to normal mode again."

        ' GetSelectedComputers throwing, or an empty result failing the index, ends the handler
        ' silently before any prompt.
        Try
            Dim pcNames() As String
            pcNames = GetSelectedComputers()
            ComputerName = pcNames(0)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Style 4 is Yes/No and result 7 is No, so answering No leaves the target untouched; only
        ' Yes reaches the edit branch.
        If MsgBox(Message, 4, "Set Safemode for " & ComputerName & "?") = 7 Then
        Else

            Try
                Dim BootFile As String
                ' The administrative c$ share lets the file be read and written as a normal path,
                ' for example \\PC01\c$\boot.ini for a computer named PC01.
                BootFile = "\\" & ComputerName & "\c$\boot.ini"
                ' When boot.ini is not found, none of the steps run and no message is shown.
                If System.IO.File.Exists(BootFile) = True Then
                    Dim FileObj As New IO.FileInfo(BootFile)

                    ' remove read only to enable editing
                    Try
                        ' boot.ini is normally read-only, so the INI write further down would fail
                        ' without clearing this flag first.
                        FileObj.Attributes = FileObj.Attributes And (Not IO.FileAttributes.ReadOnly)
                        ' The backup is taken before any edit, and only from a boot.ini not yet set
                        ' to safe mode, so a second run keeps the normal one. If the copy fails,
                        ' nothing is edited.
                        If InStr(LCase(IO.File.ReadAllText(BootFile)), "/safeboot:network") = 0 Then FileObj.CopyTo("\\" & ComputerName & "\c$\boot.vnc", True)
                    Catch exc As Exception
                        MsgBox("Could not change the " & BootFile & " to Safe Mode" & vbCrLf & "----" & vbCrLf & exc.ToString)
                        Exit Sub
                    End Try

                    ' set boot mode to safemode
                    Try
                        ' As used here, GetFromINI takes the key before the section while AddToINI
                        ' takes the section first. The first call reads default= from [boot
                        ' loader], and the second uses that ARC path as the key in [operating
                        ' systems] to get the default entry's text.
                        Dim defaultBootLoader As String = ini.GetFromINI("default", "boot loader", "", BootFile)
                        Dim softwareDefault As String = ini.GetFromINI(defaultBootLoader, "operating systems", "", BootFile)
                        ' Appending only when the switch is absent keeps repeated runs from
                        ' stacking it. For example, "Windows" /fastdetect becomes "Windows"
                        ' /fastdetect /safeboot:network, and a second run leaves it unchanged.
                        If InStr(LCase(softwareDefault), "/safeboot:network") = 0 Then
                            softwareDefault = softwareDefault + " /safeboot:network"
                        End If

                        ' Errors in reading or writing the entry are swallowed, so the flow goes
                        ' on to the registry step even if boot.ini was not changed.
                        ini.AddToINI("operating systems", defaultBootLoader, softwareDefault, BootFile)
                    Catch ex As Exception
                    End Try

                    'Make safemode work with network
                    Try
                        ' Windows starts in safe mode only the services listed under
                        ' Safeboot\Network. Creating keys named WinVNC and WinVNC4 there lets
                        ' either VNC server run after the safe-mode reboot. Any registry failure
                        ' is ignored.
                        Dim hkey, skey As Microsoft.Win32.RegistryKey
                        hkey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, ComputerName)
                        skey = hkey.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\WinVNC")
                        skey = hkey.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\WinVNC4")
                        skey.Flush()
                    Catch ex As Exception
                    End Try

                    'Throw a restoration script on the default
                    Try

                        ' Writes a batch file to the target's C: root. Run on that machine, it
                        ' deletes boot.ini only if the boot.vnc backup exists, then copies the
                        ' backup back, which undoes the safe-mode edit in full.
                        Dim writer As New StreamWriter("\\" & ComputerName & "\c$\restorebootini.cmd")
                        writer.WriteLine("if exist c:\boot.vnc del c:\boot.ini" & vbCrLf)
                        writer.WriteLine("copy c:\boot.vnc c:\boot.ini")
                        writer.WriteLine("@echo Your boot.ini has been restored" & vbCrLf)
                        writer.WriteLine("pause")
                        writer.Flush()
                        writer.Close()
                    Catch ex As Exception

                    End Try
                    ' The reboot is optional and asked separately; declining leaves the change
                    ' pending until the computer next restarts.
                    Try
                        Dim NetMan As New clsNetworkManagement
                        Dim OSPing As New Ping
                        If MsgBox("Would you like to reboot now?", MsgBoxStyle.YesNo, "Reboot Computer?") = MsgBoxResult.Yes Then

                            ' Opens a local continuous ping to the target so the operator can
                            ' watch it drop off and come back during the reboot.
                            System.Diagnostics.Process.Start("ping", "-t " & ComputerName)

                            NetMan.cName = ComputerName
                            NetMan.Reboot()
                            MsgBox("Rebooting " & ComputerName & "...")
                        End If
                    Catch exc As Exception
                        MsgBox("There was an error rebooting " & ComputerName & ". " & vbCrLf & vbCrLf & exc.Message)
                    End Try

                End If
            Catch exc As Exception
                ' Any failure not caught by an inner block lands here, such as the share being
                ' unreachable when File.Exists or FileInfo is used.
                MsgBox("I couldn't connect to the c$ share on " & ComputerName & ".  There is probably a firewall in the way or it's not running the proper version of Windows.")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Queues every row in the client list whose second column holds a valid IP for a scan of the
    ''' current group. If no row qualifies or no group is selected, nothing starts.
    ''' </summary>
    Private Sub mnuQuickCheckup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups3.Click
        Dim computers As New ArrayList
        If lstClients.Items.Count > 0 Then
            For i = 0 To lstClients.Items.Count - 1
                If IsValidIP(lstClients.Items(i).SubItems(1).Text) = True Then
                    computers.Add(lstClients.Items(i).SubItems(1).Text)
                End If
            Next
        End If
        If computers.Count > 0 And SelectedGroup <> "" Then
            ' CaughtEnding is cleared before the new scanning form starts, so that run begins with
            ' the flag reset.
            CaughtEnding = False
            ScanningStatus = New frmScanning(computers, SelectedGroup)
            ScanningStatus.Start()
            ScanningStatus.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Works like the handler above but uses only the selected rows and does not check that a group
    ''' is selected.
    ''' </summary>
    Private Sub mnuQuickCheckup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim computers As New ArrayList
        If lstClients.SelectedItems.Count > 0 Then
            For i = 0 To lstClients.SelectedItems.Count - 1
                If IsValidIP(lstClients.SelectedItems(i).SubItems(1).Text) = True Then
                    computers.Add(lstClients.SelectedItems(i).Text)
                End If
            Next
        End If
        If computers.Count > 0 Then

            CaughtEnding = False
            ScanningStatus = New frmScanning(computers, SelectedGroup)

            ScanningStatus.Start()
            ScanningStatus.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Takes the /safeboot:network switch out of the default boot entry of the first selected
    ''' computer. It edits boot.ini in place and does not use the boot.vnc backup or the registry
    ''' keys added by the safe-mode handler.
    ''' </summary>
    Private Sub mnuUndoSafemode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndoSafemode.Click
        Dim ComputerName As String

        Try
            Dim pcNames() As String
            pcNames = GetSelectedComputers()
            ComputerName = pcNames(0)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            Dim BootFile As String
            BootFile = "\\" & ComputerName & "\c$\boot.ini"
            If System.IO.File.Exists(BootFile) = True Then
                Dim FileObj As New IO.FileInfo(BootFile)

                ' remove read only to enable editing
                Try
                    ' The read-only flag must be cleared here as well, or the INI write below
                    ' could not change boot.ini.
                    FileObj.Attributes = FileObj.Attributes And (Not IO.FileAttributes.ReadOnly)
                Catch exc As Exception
                    MsgBox("Could not change the " & BootFile & " to normal" & vbCrLf & "----" & vbCrLf & exc.ToString)
                    Exit Sub
                End Try

                ' remove safemode
                Try
                    ' Uses the same two-step lookup as the safe-mode handler: it reads the default
                    ' ARC path from [boot loader], then that path's entry under [operating
                    ' systems].
                    Dim defaultBootLoader As String = ini.GetFromINI("default", "boot loader", "", BootFile)
                    Dim softwareDefault As String = ini.GetFromINI(defaultBootLoader, "operating systems", "", BootFile)
                    If InStr(LCase(softwareDefault), "/safeboot:network") <> 0 Then
                        ' The switch is removed with its leading space, in any letter case.
                        softwareDefault = Replace(softwareDefault, " /safeboot:network", "", 1, -1, CompareMethod.Text)
                    End If
                    ini.AddToINI("operating systems", defaultBootLoader, softwareDefault, BootFile)
                Catch ex As Exception
                End Try
                MsgBox(GetLang("msg32") & ComputerName & GetLang("msg33"))
            End If
        Catch exc As Exception
            MsgBox(GetLang("msg34") & ComputerName & GetLang("msg35"))
        End Try

    End Sub

    ''' <summary>
    ''' Passes every selected computer to the password wizard as an ArrayList and shows the wizard
    ''' modelessly. The handler exits quietly if the selection can't be read or comes back as
    ''' Nothing.
    ''' </summary>
    Private Sub mnuChangeVNCPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients1_7.Click
        Dim pcNames() As String
        Try
            pcNames = GetSelectedComputers()
        Catch ex As Exception
            Exit Sub
        End Try
        If pcNames Is Nothing Then Exit Sub
        Dim pcNamesA As New ArrayList(pcNames)
        Dim NewPasswordForm As New frmVNCPasswordWizard(pcNamesA)
        NewPasswordForm.Show()
    End Sub

    ''' <summary>
    ''' Makes the four menu items act as a radio group. All four are cleared, then the clicked one,
    ''' reached late-bound through sender, is checked.
    ''' </summary>
    Private Sub mnu11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu11.Click, mnu12.Click, mnu13.Click, mnu14.Click
        mnu11.Checked = False
        mnu12.Checked = False
        mnu13.Checked = False
        mnu14.Checked = False

        sender.checked = True

    End Sub

    Private Sub mnuListen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools8.Click
        Try
            ' The plugin file is taken from the folder of FinalVNCPath, while the viewer itself is
            ' PS.VNCPath. The path is wrapped in quotes, giving -listen -dsmplugin
            ' "<folder>\msrc4plugin_noreg.dsm", so a folder with spaces still works.
            Dim plugin As String = Path.GetDirectoryName(FinalVNCPath) & "\msrc4plugin_noreg.dsm"
            System.Diagnostics.Process.Start(PS.VNCPath, "-listen -dsmplugin """ & plugin & """")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

#Region "Tray Icon Functions and Sun-Menus"

    ''' <summary>
    ''' Fills tray item 3 with one submenu per scan group. Opening a group's submenu makes that
    ''' group the SelectedGroup, which the client entries added later rely on.
    ''' </summary>
    Private Sub FillScangroupsMenu()
        Dim groupnames As String
        Try
            groupnames = SelectedGroup
        Catch
        End Try
        If groupnames = "" Then groupnames = SelectedGroup

        Dim ev As System.EventHandler
        ev = AddressOf Me.VncMenuClicked

        ' Clearing first keeps repeated trips to the tray from adding the groups twice.
        TrayMenu.MenuItems.Item(3).MenuItems.Clear()

        Dim groupnamesAL As New ArrayList
        groupnamesAL = PS.GetGroupsSimpleAL

        Dim i As Integer
        Dim groupItem As MenuItem

        Try
            ' An error on a single item is swallowed inside the loop, so the outer handler only
            ' sees failures such as reading the group list itself.
            For i = 0 To groupnamesAL.Count - 1
                Try
                    groupItem = New MenuItem
                    AddHandler groupItem.Popup, ev
                    groupItem.Text = groupnamesAL.Item(i)
                    TrayMenu.MenuItems.Item(3).MenuItems.Add(groupItem)
                Catch ex As Exception

                End Try
            Next i

        Catch ex As Exception
            ' If the groups file exists but could not be listed, the user is told, and End then
            ' stops the program at once.
            If System.IO.File.Exists(GetGroupsPath) = True Then
                Dim msg As String = "Your " & GetGroupsPath & " has been corrupted!  Please fix the corruption using your favorite text editor or simply delete the file and restart VNCScan.  This is usually a sign of disk errors.  Please run a scan of your hard disk."
                MsgBox(msg, MsgBoxStyle.Critical, "Critical Error!")
                End
            End If
        End Try
    End Sub
    Private Sub VncMenuClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedGroup = sender.text
    End Sub

    ''' <summary>
    ''' For each group submenu under Task4, adds that group's computers in sorted order, each with a
    ''' click handler. This depends on FillScangroupsMenu having already created the submenus.
    ''' </summary>
    Private Sub FillclientsMenus()
        Dim ev As System.EventHandler
        Dim i As Integer
        Dim groupItem As MenuItem
        Try
            ev = AddressOf Me.ClientsMenuClicked
            For i = 0 To Task4.MenuItems.Count - 1
                Dim sGroupName As String = Task4.MenuItems.Item(i).Text
                Dim clientnames As New ArrayList
                clientnames = GroupSettings.GetComputerNames(sGroupName)
                clientnames.Sort()
                Dim j As Integer
                For j = 0 To clientnames.Count - 1
                    Try
                        groupItem = New MenuItem
                        AddHandler groupItem.Click, ev
                        groupItem.Text = clientnames.Item(j)
                        Task4.MenuItems.Item(i).MenuItems.Add(groupItem)
                    Catch ex As Exception

                    End Try
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Connects using the clicked item's text as the computer and its parent menu's text as the
    ''' group; errors are ignored.
    ''' </summary>
    Private Sub ClientsMenuClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ConnectToVNC(False, False, sender.text, sender.parent.text)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub mnuExitVNCScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Task2.Click
        End
    End Sub
    Private Sub mnuLaunchVncViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Task3.Click, Tools6.Click
        Try
            System.Diagnostics.Process.Start(VNCPath)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tray menu in this set order, which puts Task4 at index 3 where the two fill
    ''' methods expect it. It then fills the menus, shows the tray icon and hides the form.
    ''' </summary>
    Private Sub mnuSendToTaskTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles View6.Click
        TrayMenu.MenuItems.Clear()

        TrayMenu.MenuItems.AddRange(New MenuItem() {Task1, Task2, MenuItem18, Task4, MenuItem21, Task3})
        FillScangroupsMenu()
        FillclientsMenus()
        TrayIcon.Visible = True
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' When SMTP server or sender settings are empty, this opens Options modelessly and then still
    ''' goes on to gather addresses.
    ''' </summary>
    Private Sub mnuEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients1_6.Click
        If PS.SMTPServer = "" Or PS.FromAddress = "" Then
            MsgBox(GetLang("msg36"))
            Dim Opts As New frmOptions
            Opts.Show()
            Opts.BringToFront()
        End If
        ' Addresses are gathered only when the first tab is shown. Each selected client with an
        ' address adds it and a semicolon, so two clients give both addresses each followed by
        ' ";". If none have one, a message is shown instead of the email form.
        If RightTab.SelectedIndex = 0 Then

            Dim address As String
            If lstClients.SelectedItems.Count > 0 Then
                For i = 0 To lstClients.SelectedItems.Count - 1
                    Dim Vnc As New ClientSettings

                    If Vnc.EmailAddress(lstClients.SelectedItems(i).Text, SelectedGroup) <> "" Then
                        address = address & Vnc.EmailAddress(lstClients.SelectedItems(i).Text, SelectedGroup) & ";"
                    End If
                Next
                If address <> "" Then


                    Dim P As New frmEmail(address)
                    P.Show()
                    P.BringToFront()

                Else

                    MsgBox(GetLang("msg37"), MsgBoxStyle.OkOnly)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts one thread for each non-empty selected name. The computer name travels to
    ''' LaunchSysinfo as the thread's Name, since that method takes no arguments.
    ''' </summary>
    Private Sub mnuSystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients2_1.Click

        Dim pcNames() As String
        pcNames = GetSelectedComputers(True)
        Dim i As Integer
        Dim t As Thread
        Try
            For i = 0 To UBound(pcNames)
                If pcNames(i) <> "" Then
                    t = New Thread(AddressOf LaunchSysinfo)
                    t.Name = pcNames(i)
                    t.Start()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens msinfo32 aimed at the remote machine, using the Program Files path on the system
    ''' drive's root. Launch errors are swallowed on the worker thread.
    ''' </summary>
    Private Sub LaunchSysinfo()

        Dim Name As String = Thread.CurrentThread.Name

        Try
            System.Diagnostics.Process.Start(Path.GetPathRoot(Environment.SystemDirectory) & "\Program Files\Common Files\Microsoft Shared\MSInfo\msinfo32.exe", " /computer " & Name)
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only on the first tab: starts the connection for the current group, then stamps the ninth
    ''' column of the first selected row with the current date and time. If that row or column is
    ''' missing, the stamp is skipped.
    ''' </summary>
    Private Sub mnuThumbNail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients3_3.Click
        Dim rt As Integer = RightTab.SelectedIndex

        If rt = 0 Then

            ConnectToVNC(False, True, "", SelectedGroup)

            Try
                lstClients.SelectedItems.Item(0).SubItems.Item(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub mnuUserManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools2.Click
        Dim UserManager As New frmCompanyManager
        UserManager.Show()
        UserManager.BringToFront()
    End Sub

#End Region

#Region "Timer Event"

    ''' <summary>
    ''' Stopping and disabling the timer on its first Elapsed makes it fire only once.
    ''' </summary>
    Private Sub sConnectNow(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ConnectTimer.Elapsed
        ConnectTimer.Stop()
        ConnectTimer.Enabled = False

    End Sub

#End Region

    ''' <summary>
    ''' Keeps the page's first child control sized to fill the page whenever the page is resized.
    ''' </summary>
    Private Sub tPage_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPage.SizeChanged
        sender.controls(0).Width = sender.Width
        sender.controls(0).Height = sender.Height
    End Sub

    Private Sub mnuImportVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools1_3.Click

        ' Assigning a new form to the WithEvents field hooks its Closed event to the handler
        ' below.
        ImportFromVNC = New frmImportWizard
        ImportFromVNC.Show()

    End Sub

    ''' <summary>
    ''' After a VNC import only ShouldRefresh is set, whereas the AD, CSV and TAB imports refill the
    ''' group and client lists at once.
    ''' </summary>
    Private Sub ImportFromVNC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportFromVNC.Closed

        ShouldRefresh = True

    End Sub

    Private Sub mnuImportAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools1_4.Click
        ImportAD = New frmImportAD(SelectedGroup)
        ImportAD.Show()

    End Sub

    Private Sub ImportAD_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportAD.Closed

        FillScanNames()
        FillClientList()

    End Sub

    Private Sub mnuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnudownloadPSexec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim psexec As New frmDownloadpsexec
        psexec.Show()
    End Sub

    ''' <summary>
    ''' Raised by the search results form. It switches to the client tab, selects the match and,
    ''' when Connect is True, runs the list's double-click handler to connect to it.
    ''' </summary>
    Private Sub SearchFinished(ByVal ComputerName As String, ByVal GroupName As String, ByVal Connect As Boolean) Handles SearchResultsForm.SelectedComputer

        Try
            RightTab.SelectedIndex = 0
        Catch ex As Exception

        End Try

        SelectComputer(GroupName, ComputerName)
        If Connect = True Then
            Try
                lstClients_DoubleClick(lstClients, Nothing)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Selects the top-level tree node whose text exactly matches the name and makes it the current
    ''' group. The client list is refilled even when no node matches, and any error is skipped
    ''' because of On Error Resume Next.
    ''' </summary>
    Private Sub SelectGroup2(ByVal GroupName As String)
        On Error Resume Next
        Dim i As Integer

        For i = 0 To GroupsTree.Nodes(0).Nodes.Count - 1
            If GroupsTree.Nodes(0).Nodes(i).Text = GroupName Then
                GroupsTree.SelectedNode = GroupsTree.Nodes(0).Nodes(i)
                SelectedGroup = GroupName
            End If
        Next
        FillClientList()

    End Sub

    ''' <summary>
    ''' Needs both names to be non-empty. After the group is selected, every row whose text matches
    ''' the computer name, ignoring case, is selected, focused and scrolled into view, while every
    ''' other row is deselected.
    ''' </summary>
    Private Sub SelectComputer(ByVal GroupName As String, ByVal ComputerName As String)
        Try
            RightTab.SelectedIndex = 0
        Catch ex As Exception

        End Try

        If GroupName <> "" And ComputerName <> "" Then
            SelectGroup(GroupName)
            Dim i As Integer

            If lstClients.Items.Count > 0 Then
                For i = 0 To lstClients.Items.Count - 1
                    If LCase(lstClients.Items(i).Text) = LCase(ComputerName) Then
                        lstClients.Items(i).Selected = True
                        lstClients.Items(i).Focused = True
                        lstClients.Items(i).EnsureVisible()
                    Else
                        lstClients.Items(i).Selected = False
                    End If
                Next

            End If
        End If

    End Sub

    Private Sub mnuImportCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools1_1.Click

        ImportCSV = New frmImportCSV()
        ImportCSV.Show()

    End Sub

    ''' <summary>
    ''' Refilling both lists after the CSV import closes shows the newly imported groups and
    ''' computers.
    ''' </summary>
    Private Sub ImportCSV_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportCSV.Closed

        FillScanNames()
        FillClientList()

    End Sub

    Private Sub mnuImportTAB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools1_2.Click

        ImportTab = New frmImportTSV()
        ImportTab.Show()

    End Sub

    ''' <summary>
    ''' Refilling both lists after the TAB import closes shows the newly imported groups and
    ''' computers.
    ''' </summary>
    Private Sub ImportTab_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportTab.Closed

        FillScanNames()
        FillClientList()

    End Sub

End Class
