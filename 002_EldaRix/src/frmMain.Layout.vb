Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Start"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Finds the data root (the SettingsDataPath value under HKCU\SOFTWARE\VNCScan, else
    ''' MyDocuments\VNCScan), makes its data, jobs and Profiles folders and opens the per-machine,
    ''' per-user settings file below it as PS. Runs before the main window is created.
    ''' </summary>
    Public Shared Sub InitDataRoot()
        Dim Root As String = InitialSettingsRoot()
        If Root = "" Then
            Root = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\VNCScan"
        End If
        SettingsRoot = Root
        Try
            Directory.CreateDirectory(Root & "\data")
            Directory.CreateDirectory(Root & "\jobs")
            Directory.CreateDirectory(Root & "\Profiles")
        Catch ex As Exception
            DW(ex.ToString)
        End Try

        PS = New VNCScanSettings.clsProgramSettings(Root & "\data\" & Environment.MachineName & "-" & Environment.UserName & "-settings.xml")
        If PS.SettingsRoot = "" Then
            ' First run: the root, the settings path, the profiles folder and the database are
            ' recorded the way the options form records a new root.
            PS.SettingsRoot = Root
            PS.databasepath = Root & "\data\vncscan.mdb"
            PS.Flush()
        End If

        SettingsPath = PS.SettingsPath
        DataPath = Root & "\data"
        GroupsPath = PS.GroupsPath
        ScriptsRoot = Root & "\jobs"
        ShouldDebug = File.Exists(Root & "\data\debug.true")
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StillLoading = True

        ' The trial dialog closes itself when a valid registration is stored; an expired trial
        ' ends the program when it closes.
        Dim Licence As New frmPleaseRegister
        Licence.ShowDialog()

        InitMainForm()
        InitGroupBox()
        RestoreListViewSettings()
        LoadExistingThumbnailTabs()
        If PS.ShowDefaultHomepageOnStart Then
            Navigate3()
        End If

        Try
            LoggingEnabledToolStripMenuItem.Checked = ShouldDebug
            Select Case lstClients.View
                Case View.LargeIcon
                    CheckMenu(View1)
                Case View.SmallIcon
                    CheckMenu(View2)
                Case View.List
                    CheckMenu(View3)
                Case View.Details
                    CheckMenu(View4)
            End Select
        Catch ex As Exception
            DW(ex.ToString)
        End Try

        Try
            tmScan.Interval = PS.BackgroundInterval
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        tmScan.Start()
        tmReg.Start()
        CleanTempTimer.Start()
        RefreshTimer.Start()
        BackupTimer.Start()
        If Not PS.DisableDNSCheck Then
            DNSTimer.Start()
        End If

        WaitPanel.Location = New Point(Math.Max(0, (ContainerPanel1.Width - WaitPanel.Width) \ 2), Math.Max(0, (ContainerPanel1.Height - WaitPanel.Height) \ 2))
        StillLoading = False
        DW("Main window loaded")
    End Sub

    Private Sub BackupTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles BackupTimer.Elapsed
        BackupDatabase()
    End Sub

    ''' <summary>
    ''' Opens the note form that mails a message to support.
    ''' </summary>
    Private Sub mnuContactSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help1.Click
        Dim Note As New frmSendNote
        Note.Show()
    End Sub

#End Region

#Region "Layout"

    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents AddDomainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewDomainGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResolveMACToIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRebootSafemode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUndoSafemode As System.Windows.Forms.ToolStripMenuItem

    Private Function NewMenuItem(ByVal Name As String, ByVal Text As String) As System.Windows.Forms.ToolStripMenuItem
        Dim Item As New System.Windows.Forms.ToolStripMenuItem
        Item.Name = Name
        Item.Text = Text
        ' Items whose command is not known stay hidden.
        If Text = "" Then Item.Visible = False
        Return Item
    End Function

    Private Function NewButtonItem(ByVal Name As String, ByVal Text As String) As DevComponents.DotNetBar.ButtonItem
        Dim Item As New DevComponents.DotNetBar.ButtonItem
        Item.Name = Name
        Item.Text = Text
        Return Item
    End Function

    Private Function NewToolButton(ByVal Name As String, ByVal Text As String) As System.Windows.Forms.ToolStripButton
        Dim Button As New System.Windows.Forms.ToolStripButton
        Button.Name = Name
        Button.Text = Text
        Button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Return Button
    End Function

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container

        '
        ' Menus
        '
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.MainMenu.Name = "MainMenu"
        Me.GroupsMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GroupsMenuStrip.Name = "GroupsMenuStrip"
        Me.ClientsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClientsMenu.Name = "ClientsMenu"
        Me.mnuBlankClients = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBlankClients.Name = "mnuBlankClients"
        Me.TabsMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TabsMenuStrip.Name = "TabsMenuStrip"
        Me.DomainsMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DomainsMenuStrip.Name = "DomainsMenuStrip"
        Me.NetworkMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NetworkMenuStrip.Name = "NetworkMenuStrip"
        Me.mnuNetworkPlaces = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNetworkPlaces.Name = "mnuNetworkPlaces"
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Add Computers"
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text

        Me.QuickMassChangesToolStripMenuItem = NewMenuItem("QuickMassChangesToolStripMenuItem", "Quick Changes")
        Me.SetComputerCommentToolStripMenuItem = NewMenuItem("SetComputerCommentToolStripMenuItem", "Set Comment...")
        Me.ThumbnailsToolStripMenuItem = NewMenuItem("ThumbnailsToolStripMenuItem", "Thumbnails")
        Me.AddToANewTabToolStripMenuItem = NewMenuItem("AddToANewTabToolStripMenuItem", "Add to a New Tab...")
        Me.mnuExistingTab = NewMenuItem("mnuExistingTab", "Add to Existing Tab")
        Me.TransparencyToolStripMenuItem = NewMenuItem("TransparencyToolStripMenuItem", "Transparency")
        Me.Level1ToolStripMenuItem = NewMenuItem("Level1ToolStripMenuItem", "100%")
        Me.Level2ToolStripMenuItem = NewMenuItem("Level2ToolStripMenuItem", "75%")
        Me.Level3ToolStripMenuItem = NewMenuItem("Level3ToolStripMenuItem", "50%")
        Me.Level4ToolStripMenuItem = NewMenuItem("Level4ToolStripMenuItem", "25%")
        Me.Clients9 = NewMenuItem("Clients9", "Computer Management")
        Me.DiscoverNetworksToolStripMenuItem = NewMenuItem("DiscoverNetworksToolStripMenuItem", "Discover Networks")
        Me.AddDomainToolStripMenuItem = NewMenuItem("AddDomainToolStripMenuItem", "Add Domain...")
        Me.AddNewDomainGroupToolStripMenuItem = NewMenuItem("AddNewDomainGroupToolStripMenuItem", "Add New Domain Group...")
        Me.mnuAddComputer = NewMenuItem("mnuAddComputer", "Add Computers")
        Me.ExecuteCommandToolStripMenuItem = NewMenuItem("ExecuteCommandToolStripMenuItem", "Execute Command")
        Me.NewToolStripMenuItem1 = NewMenuItem("NewToolStripMenuItem1", "New...")
        Me.EditToolStripMenuItem1 = NewMenuItem("EditToolStripMenuItem1", "Edit...")
        Me.DeleteToolStripMenuItem1 = NewMenuItem("DeleteToolStripMenuItem1", "Delete")
        Me.TroubleshootingToolStripMenuItem = NewMenuItem("TroubleshootingToolStripMenuItem", "Troubleshooting")
        Me.ClearVNCPasswordsToolStripMenuItem = NewMenuItem("ClearVNCPasswordsToolStripMenuItem", "Clear Saved VNC Passwords")
        Me.ClearWindowsPasswordsToolStripMenuItem = NewMenuItem("ClearWindowsPasswordsToolStripMenuItem", "Clear Saved Windows Passwords")
        Me.LoggingEnabledToolStripMenuItem = NewMenuItem("LoggingEnabledToolStripMenuItem", "Logging Enabled")
        Me.ViewDebugLogToolStripMenuItem = NewMenuItem("ViewDebugLogToolStripMenuItem", "View Debug Log")
        Me.PingComputerToolStripMenuItem = NewMenuItem("PingComputerToolStripMenuItem", "Ping")
        Me.SSHToolStripMenuItem = NewMenuItem("SSHToolStripMenuItem", "SSH")
        Me.VNCDeploymentToolToolStripMenuItem = NewMenuItem("VNCDeploymentToolToolStripMenuItem", "VNC Deployment Profiles...")
        Me.SpeedTestToolStripMenuItem = NewMenuItem("SpeedTestToolStripMenuItem", "Speed Test")
        Me.TS_SendWakeOnLAN = NewMenuItem("TS_SendWakeOnLAN", "Send Wake-on-LAN")
        Me.CreateVNCDesktopShortcutToolStripMenuItem = NewMenuItem("CreateVNCDesktopShortcutToolStripMenuItem", "Create VNC Desktop Shortcut")
        Me.SetPasswordsToolStripMenuItem = NewMenuItem("SetPasswordsToolStripMenuItem", "Set Passwords Wizard...")
        Me.CaptureScreenToolStripMenuItem = NewMenuItem("CaptureScreenToolStripMenuItem", "Capture Screen")
        Me.VNCToolStripMenuItem = NewMenuItem("VNCToolStripMenuItem", "VNC")
        Me.RDPToolStripMenuItem = NewMenuItem("RDPToolStripMenuItem", "Remote Desktop")
        Me.SSHToolStripMenuItem1 = NewMenuItem("SSHToolStripMenuItem1", "SSH")
        Me.ExportComputersToolStripMenuItem = NewMenuItem("ExportComputersToolStripMenuItem", "Export to XML...")
        Me.FromGroupsxmlFileToolStripMenuItem = NewMenuItem("FromGroupsxmlFileToolStripMenuItem", "From groups.xml File...")
        Me.ImportOldCoonectionLogsToolStripMenuItem = NewMenuItem("ImportOldCoonectionLogsToolStripMenuItem", "Old Connection Logs...")
        Me.DefaultConnectActiomToolStripMenuItem = NewMenuItem("DefaultConnectActiomToolStripMenuItem", "Default Connect Action...")
        Me.QuickMaintenanceLogToolStripMenuItem = NewMenuItem("QuickMaintenanceLogToolStripMenuItem", "Quick Maintenance Log...")
        Me.RefreshComputerDataToolStripMenuItem = NewMenuItem("RefreshComputerDataToolStripMenuItem", "Refresh Computer Data")
        Me.UpdateMACAddressesToolStripMenuItem = NewMenuItem("UpdateMACAddressesToolStripMenuItem", "Update MAC Addresses")
        Me.RescanSelectedComputerToolStripMenuItem = NewMenuItem("RescanSelectedComputerToolStripMenuItem", "Rescan")
        Me.Clients7 = NewMenuItem("Clients7", "Update DNS")
        Me.RefreshCommentFromADToolStripMenuItem = NewMenuItem("RefreshCommentFromADToolStripMenuItem", "Comment from Active Directory")
        Me.mnuUseActiveDirectory = NewMenuItem("mnuUseActiveDirectory", "Active Directory")
        Me.ActiveDirectoryPickerToolStripMenuItem = NewMenuItem("ActiveDirectoryPickerToolStripMenuItem", "Active Directory Picker...")
        Me.ManualEntryToolStripMenuItem = NewMenuItem("ManualEntryToolStripMenuItem", "Manual Entry...")
        Me.ActiveDirectoryToolStripMenuItem = NewMenuItem("ActiveDirectoryToolStripMenuItem", "From Active Directory...")
        Me.AddManuallyToolStripMenuItem = NewMenuItem("AddManuallyToolStripMenuItem", "Manually...")
        Me.ActiveDirectoryPickerToolStripMenuItem1 = NewMenuItem("ActiveDirectoryPickerToolStripMenuItem1", "Active Directory Picker...")
        Me.ActiveDirectorySearrchToolStripMenuItem = NewMenuItem("ActiveDirectorySearrchToolStripMenuItem", "Active Directory Search...")
        Me.GetVerToolStripMenuItem = NewMenuItem("GetVerToolStripMenuItem", "Operating System Version")
        Me.IPNetworkScanToolStripMenuItem = NewMenuItem("IPNetworkScanToolStripMenuItem", "IP Network Scan of Group")
        Me.ResolveMACToIPToolStripMenuItem = NewMenuItem("ResolveMACToIPToolStripMenuItem", "Resolve MAC to IP...")
        Me.View4 = NewMenuItem("View4", "Details")
        Me.Tools0 = NewMenuItem("Tools0", "&Tools")
        Me.Tools1 = NewMenuItem("Tools1", "&Import")
        Me.Tools1_1 = NewMenuItem("Tools1_1", "From CSV File...")
        Me.Tools1_2 = NewMenuItem("Tools1_2", "From Tab-Delimited File...")
        Me.Tools1_4 = NewMenuItem("Tools1_4", "From Active Directory...")
        Me.Tools1_3 = NewMenuItem("Tools1_3", "Import Wizard...")
        Me.Tools2 = NewMenuItem("Tools2", "&User Manager...")
        Me.Tools6 = NewMenuItem("Tools6", "Launch VNC Viewer")
        Me.Tools7 = NewMenuItem("Tools7", "VNC Viewer Listen Mode")
        Me.Tools8 = NewMenuItem("Tools8", "VNC Viewer Listen Mode (Encrypted)")
        Me.Tools9 = NewMenuItem("Tools9", "&Options...")
        Me.Help3 = NewMenuItem("Help3", "&Contents")
        Me.Help4 = NewMenuItem("Help4", "&Register...")
        Me.Help5 = NewMenuItem("Help5", "Check for Updates")
        Me.Help2 = NewMenuItem("Help2", "VNCScan on the Web")
        Me.Help6 = NewMenuItem("Help6", "&About...")
        Me.View5 = NewMenuItem("View5", "VNC Server Scale")
        Me.mnu11 = NewMenuItem("mnu11", "1:1")
        Me.mnu12 = NewMenuItem("mnu12", "1:2")
        Me.mnu13 = NewMenuItem("mnu13", "1:3")
        Me.mnu14 = NewMenuItem("mnu14", "1:4")
        Me.View6 = NewMenuItem("View6", "Send to Task Tray")
        Me.Groups2 = NewMenuItem("Groups2", "Add IP Range...")
        Me.Groups3 = NewMenuItem("Groups3", "Quick Check-up")
        Me.Groups4 = NewMenuItem("Groups4", "VNC Services")
        Me.Groups4_1 = NewMenuItem("Groups4_1", "Restart VNC Service")
        Me.Groups4_2 = NewMenuItem("Groups4_2", "Stop VNC Service")
        Me.Groups4_3 = NewMenuItem("Groups4_3", "Start VNC Service")
        Me.Groups6 = NewMenuItem("Groups6", "Deploy VNC to Group")
        Me.Groups7 = NewMenuItem("Groups7", "Find Logged-on User...")
        Me.Groups8 = NewMenuItem("Groups8", "Export to HTML")
        Me.Groups11 = NewMenuItem("Groups11", "Properties...")
        Me.Groups10 = NewMenuItem("Groups10", "Delete Group")
        Me.Clients1 = NewMenuItem("Clients1", "Tasks")
        Me.Clients1_1 = NewMenuItem("Clients1_1", "Deploy VNC")
        Me.Clients1_2 = NewMenuItem("Clients1_2", "Remove VNC")
        Me.Clients1_3 = NewMenuItem("Clients1_3", "VNC Service")
        Me.Clients1_3_1 = NewMenuItem("Clients1_3_1", "Start")
        Me.Clients1_3_2 = NewMenuItem("Clients1_3_2", "Stop")
        Me.Clients3 = NewMenuItem("Clients3", "Connect With")
        Me.Clients3_1 = NewMenuItem("Clients3_1", "VNC")
        Me.Clients3_2 = NewMenuItem("Clients3_2", "VNC (View Only)")
        Me.Clients3_3 = NewMenuItem("Clients3_3", "VNC Thumbnail")
        Me.Clients3_4 = NewMenuItem("Clients3_4", "Create VNC Desktop Shortcut")
        Me.Clients3_5 = NewMenuItem("Clients3_5", "Remote Desktop")
        Me.Clients3_6 = NewMenuItem("Clients3_6", "Telnet")
        Me.Clients3_7 = NewMenuItem("Clients3_7", "SSH")
        Me.Clients1_5 = NewMenuItem("Clients1_5", "Send Message...")
        Me.Clients1_6 = NewMenuItem("Clients1_6", "Send E-mail...")
        Me.Clients1_7 = NewMenuItem("Clients1_7", "Change VNC Password...")
        Me.Clients1_8 = NewMenuItem("Clients1_8", "Reboot...")
        Me.mnuRebootSafemode = NewMenuItem("mnuRebootSafemode", "Set Safe Mode with Networking...")
        Me.mnuUndoSafemode = NewMenuItem("mnuUndoSafemode", "Undo Safe Mode")
        Me.Clients2 = NewMenuItem("Clients2", "Manage")
        Me.Clients2_1 = NewMenuItem("Clients2_1", "System Information")
        Me.Clients2_3 = NewMenuItem("Clients2_3", "Processes")
        Me.Clients2_4 = NewMenuItem("Clients2_4", "Installed Software")
        Me.Network1 = NewMenuItem("Network1", "Discover Networks")
        Me.Network2 = NewMenuItem("Network2", "Properties...")
        Me.File0 = NewMenuItem("File0", "&File")
        Me.File3 = NewMenuItem("File3", "E&xit")
        Me.View0 = NewMenuItem("View0", "&View")
        Me.Help0 = NewMenuItem("Help0", "&Help")
        Me.File2 = NewMenuItem("File2", "&New Management Group...")
        Me.View1 = NewMenuItem("View1", "Large Icons")
        Me.View2 = NewMenuItem("View2", "Small Icons")
        Me.View3 = NewMenuItem("View3", "List")
        Me.Clients2_5 = NewMenuItem("Clients2_5", "")
        Me.Clients2_6 = NewMenuItem("Clients2_6", "")
        Me.Clients2_2 = NewMenuItem("Clients2_2", "")
        Me.Clients2_7 = NewMenuItem("Clients2_7", "")
        Me.Clients8 = NewMenuItem("Clients8", "Browse")
        Me.CToolStripMenuItem = NewMenuItem("CToolStripMenuItem", "C$")
        Me.DToolStripMenuItem = NewMenuItem("DToolStripMenuItem", "D$")
        Me.EToolStripMenuItem = NewMenuItem("EToolStripMenuItem", "E$")
        Me.FToolStripMenuItem = NewMenuItem("FToolStripMenuItem", "F$")
        Me.GToolStripMenuItem = NewMenuItem("GToolStripMenuItem", "G$")
        Me.HToolStripMenuItem = NewMenuItem("HToolStripMenuItem", "H$")
        Me.Clients8_1 = NewMenuItem("Clients8_1", "All Shares")
        Me.IToolStripMenuItem = NewMenuItem("IToolStripMenuItem", "I$")
        Me.Clients11 = NewMenuItem("Clients11", "Delete")
        Me.Clients13 = NewMenuItem("Clients13", "Properties...")
        Me.Clients1_9 = NewMenuItem("Clients1_9", "Change Windows Password...")
        Me.Clients3_8 = NewMenuItem("Clients3_8", "FTP (Port 21)")
        Me.Tabs1 = NewMenuItem("Tabs1", "Full Screen")
        Me.Tabs2 = NewMenuItem("Tabs2", "Reconnect")
        Me.Tabs3 = NewMenuItem("Tabs3", "Close Tab")
        Me.Tabs4 = NewMenuItem("Tabs4", "")
        Me.Tools5 = NewMenuItem("Tools5", "Save VNC Password to .REG...")
        Me.Help1 = NewMenuItem("Help1", "Contact Support...")
        Me.Network3 = NewMenuItem("Network3", "")
        Me.Domain1 = NewMenuItem("Domain1", "Get Computers")
        Me.Blank1 = NewMenuItem("Blank1", "Add Computer...")
        Me.Domain2 = NewMenuItem("Domain2", "Stop Import")
        Me.Domain3 = NewMenuItem("Domain3", "Delete Domain")
        Me.Clients2_8 = NewMenuItem("Clients2_8", "Rename Computer...")
        Me.Tools10 = NewMenuItem("Tools10", "Edit")
        Me.Tools10_1 = NewMenuItem("Tools10_1", "Remote Scripts...")
        Me.Tools10_2 = NewMenuItem("Tools10_2", "Custom Commands...")
        Me.Tools11 = NewMenuItem("Tools11", "Maintenance Logs...")
        Me.Clients14 = NewMenuItem("Clients14", "New Maintenance Log Entry...")
        Me.Groups12 = NewMenuItem("Groups12", "Export to CSV")
        Me.ComputerAutoRunsEditorToolStripMenuItem = NewMenuItem("ComputerAutoRunsEditorToolStripMenuItem", "Startup Items Editor")
        Me.Groups13 = NewMenuItem("Groups13", "Ignore List...")
        Me.Groups13_2 = NewMenuItem("Groups13_2", "")
        Me.Groups5 = NewMenuItem("Groups5", "Add Computer...")
        Me.Groups1 = NewMenuItem("Groups1", "Scan Group")
        Me.SaveManagedListStateToolStripMenuItem = NewMenuItem("SaveManagedListStateToolStripMenuItem", "Save Managed List Layout")
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File0, Me.View0, Me.Tools0, Me.Help0})
        Me.File0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File2, Me.ToolStripMenuItem16, Me.File3})
        Me.View0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.View1, Me.View2, Me.View3, Me.View4, Me.ToolStripMenuItem1, Me.View5, Me.TransparencyToolStripMenuItem, Me.ToolStripMenuItem17, Me.View6})
        Me.View5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu11, Me.mnu12, Me.mnu13, Me.mnu14})
        Me.TransparencyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Level1ToolStripMenuItem, Me.Level2ToolStripMenuItem, Me.Level3ToolStripMenuItem, Me.Level4ToolStripMenuItem})
        Me.Tools0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tools1, Me.Tools2, Me.ToolStripMenuItem18, Me.Tools6, Me.Tools7, Me.Tools8, Me.VNCDeploymentToolToolStripMenuItem, Me.Tools5, Me.SetPasswordsToolStripMenuItem, Me.IPNetworkScanToolStripMenuItem, Me.ResolveMACToIPToolStripMenuItem, Me.ToolStripMenuItem19, Me.Tools10, Me.Tools11, Me.TroubleshootingToolStripMenuItem, Me.SaveManagedListStateToolStripMenuItem, Me.ToolStripMenuItem20, Me.Tools9})
        Me.Tools1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tools1_1, Me.Tools1_2, Me.Tools1_3, Me.Tools1_4, Me.FromGroupsxmlFileToolStripMenuItem, Me.ToolStripMenuItem24, Me.ImportOldCoonectionLogsToolStripMenuItem})
        Me.Tools10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tools10_1, Me.Tools10_2})
        Me.TroubleshootingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearVNCPasswordsToolStripMenuItem, Me.ClearWindowsPasswordsToolStripMenuItem, Me.LoggingEnabledToolStripMenuItem, Me.ViewDebugLogToolStripMenuItem})
        Me.Help0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Help3, Me.Help2, Me.Help1, Me.ToolStripMenuItem21, Me.Help5, Me.Help4, Me.Help6})
        Me.GroupsMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Groups1, Me.Groups2, Me.Groups13, Me.Groups3, Me.Groups5, Me.Groups4, Me.Groups6, Me.Groups7, Me.ToolStripMenuItem2, Me.Groups8, Me.Groups12, Me.ToolStripMenuItem3, Me.Groups11, Me.ToolStripMenuItem4, Me.Groups10})
        Me.Groups4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Groups4_1, Me.Groups4_2, Me.Groups4_3})
        Me.ClientsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VNCToolStripMenuItem, Me.RDPToolStripMenuItem, Me.SSHToolStripMenuItem1, Me.ToolStripMenuItem9, Me.Clients3, Me.Clients1, Me.Clients2, Me.Clients8, Me.ThumbnailsToolStripMenuItem, Me.QuickMassChangesToolStripMenuItem, Me.Clients7, Me.ToolStripMenuItem26, Me.Clients14, Me.QuickMaintenanceLogToolStripMenuItem, Me.ExportComputersToolStripMenuItem, Me.mnuAddComputer, Me.ToolStripMenuItem11, Me.Clients11, Me.ToolStripMenuItem12, Me.Clients13})
        Me.Clients3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Clients3_1, Me.Clients3_2, Me.Clients3_3, Me.Clients3_4, Me.ToolStripMenuItem5, Me.Clients3_5, Me.ToolStripMenuItem7, Me.Clients3_6, Me.Clients3_7, Me.Clients3_8})
        Me.Clients1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Clients1_1, Me.Clients1_2, Me.Clients1_3, Me.Clients1_5, Me.Clients1_6, Me.Clients1_7, Me.Clients1_9, Me.Clients1_8, Me.mnuRebootSafemode, Me.mnuUndoSafemode, Me.TS_SendWakeOnLAN, Me.PingComputerToolStripMenuItem, Me.SpeedTestToolStripMenuItem, Me.CaptureScreenToolStripMenuItem, Me.ExecuteCommandToolStripMenuItem})
        Me.Clients1_3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Clients1_3_1, Me.Clients1_3_2})
        Me.Clients2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Clients2_1, Me.Clients2_3, Me.Clients2_4, Me.Clients9, Me.ComputerAutoRunsEditorToolStripMenuItem, Me.GetVerToolStripMenuItem, Me.Clients2_8})
        Me.Clients8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CToolStripMenuItem, Me.DToolStripMenuItem, Me.EToolStripMenuItem, Me.FToolStripMenuItem, Me.GToolStripMenuItem, Me.HToolStripMenuItem, Me.IToolStripMenuItem, Me.ToolStripMenuItem10, Me.Clients8_1})
        Me.ThumbnailsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToANewTabToolStripMenuItem, Me.mnuExistingTab})
        Me.QuickMassChangesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetComputerCommentToolStripMenuItem, Me.DefaultConnectActiomToolStripMenuItem, Me.RefreshCommentFromADToolStripMenuItem, Me.UpdateMACAddressesToolStripMenuItem, Me.RescanSelectedComputerToolStripMenuItem})
        Me.mnuAddComputer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualEntryToolStripMenuItem, Me.ActiveDirectoryToolStripMenuItem, Me.ActiveDirectoryPickerToolStripMenuItem})
        Me.mnuBlankClients.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Blank1})
        Me.TabsMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tabs1, Me.ToolStripMenuItem13, Me.Tabs2, Me.ToolStripMenuItem14, Me.Tabs3})
        Me.DomainsMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Domain1, Me.Domain2, Me.mnuUseActiveDirectory, Me.Network2, Me.Domain3})
        Me.mnuNetworkPlaces.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiscoverNetworksToolStripMenuItem, Me.AddDomainToolStripMenuItem, Me.AddNewDomainGroupToolStripMenuItem})
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddManuallyToolStripMenuItem, Me.ActiveDirectoryPickerToolStripMenuItem1, Me.ActiveDirectorySearrchToolStripMenuItem})
        Me.mnu11.Checked = True

        '
        ' Tray icon and its menu
        '
        Me.Task1 = New System.Windows.Forms.MenuItem("Restore")
        Me.Task2 = New System.Windows.Forms.MenuItem("Exit")
        Me.MenuItem18 = New System.Windows.Forms.MenuItem("-")
        Me.Task4 = New System.Windows.Forms.MenuItem("Groups")
        Me.MenuItem21 = New System.Windows.Forms.MenuItem("-")
        Me.Task3 = New System.Windows.Forms.MenuItem("Launch VNC Viewer")
        Me.TrayMenu = New System.Windows.Forms.ContextMenu(New System.Windows.Forms.MenuItem() {Me.Task1, Me.Task2, Me.MenuItem18, Me.Task4, Me.MenuItem21, Me.Task3})
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TrayIcon.ContextMenu = Me.TrayMenu
        Me.TrayIcon.Icon = System.Drawing.SystemIcons.Application
        Me.TrayIcon.Text = "VNCScan Console"
        Me.TrayIcon.Visible = False

        '
        ' Image lists
        '
        Me.GroupsImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeClientsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.BackupLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.BackupSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.TabImages = New System.Windows.Forms.ImageList(Me.components)
        Me.imgPanel = New System.Windows.Forms.ImageList(Me.components)
        Me.LargeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SmallImagelist = New System.Windows.Forms.ImageList(Me.components)

        '
        ' Timers and workers
        '
        Me.tmScan = New System.Timers.Timer(90000)
        Me.ConnectTimer = New System.Timers.Timer(1000)
        Me.tmReg = New System.Timers.Timer(3600000)
        Me.CleanTempTimer = New System.Timers.Timer(300000)
        Me.RefreshTimer = New System.Timers.Timer(1000)
        Me.BackupTimer = New System.Timers.Timer(3600000)
        Me.UpdateChecker = New System.Timers.Timer(7200000)
        Me.DNSTimer = New System.Timers.Timer(3600000)
        For Each t As System.Timers.Timer In New System.Timers.Timer() {Me.tmScan, Me.ConnectTimer, Me.tmReg, Me.CleanTempTimer, Me.RefreshTimer, Me.BackupTimer, Me.UpdateChecker}
            t.SynchronizingObject = Me
            t.Enabled = False
        Next
        ' DNSTimer's pass sleeps between groups and touches no control, so it stays off the UI
        ' thread.
        Me.DNSTimer.Enabled = False
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClock.Interval = 60000
        Me.StartupThread = New System.ComponentModel.BackgroundWorker
        Me.DomainFiller = New System.ComponentModel.BackgroundWorker
        Me.DomainEnum = New System.ComponentModel.BackgroundWorker
        Me.DomainEnum.WorkerSupportsCancellation = True
        Me.Browsebox = New System.Windows.Forms.OpenFileDialog
        Me.txtServer = New System.Windows.Forms.TextBox

        '
        ' Status bar
        '
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.sp1 = New System.Windows.Forms.StatusBarPanel
        Me.sp4 = New System.Windows.Forms.StatusBarPanel
        Me.SP5 = New System.Windows.Forms.StatusBarPanel
        Me.SP6 = New System.Windows.Forms.StatusBarPanel
        Me.sp1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sp4.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sp4.MinWidth = 150
        Me.SP5.MinWidth = 120
        Me.SP5.Width = 120
        Me.SP6.MinWidth = 200
        Me.SP6.Width = 200
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sp1, Me.sp4, Me.SP5, Me.SP6})
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.Bottom

        '
        ' Main tool bar
        '
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.tbPreferences = NewToolButton("tbPreferences", "Options")
        Me.btnVNC = NewToolButton("btnVNC", "VNC Viewer")
        Me.btnRDP = NewToolButton("btnRDP", "Remote Desktop")
        Me.cmdMinimizeToTray = NewToolButton("cmdMinimizeToTray", "Minimize to Tray")
        Me.cmdUpdate = NewToolButton("cmdUpdate", "Updates")
        Me.ToolStripButton1 = NewToolButton("ToolStripButton1", "")
        Me.ToolStripButton1.Visible = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbPreferences, Me.ToolStripSeparator1, Me.btnVNC, Me.btnRDP, Me.ToolStripSeparator2, Me.cmdMinimizeToTray, Me.cmdUpdate, Me.ToolStripButton1})
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Top

        '
        ' Left pane: groups and domains
        '
        Me.GroupsTree = New System.Windows.Forms.TreeView
        Me.GroupsTree.Name = "GroupsTree"
        Me.GroupsTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupsTree.HideSelection = False
        Me.GroupsTree.AllowDrop = True
        Me.GroupsTree.ImageList = Me.GroupsImages
        Dim ManagedRoot As New System.Windows.Forms.TreeNode("Managed Groups")
        ManagedRoot.Name = "ManagedGroups"
        Dim NetworkRoot As New System.Windows.Forms.TreeNode("My Network Places")
        NetworkRoot.Name = "NetworkPlaces"
        NetworkRoot.ImageIndex = 2
        NetworkRoot.SelectedImageIndex = 2
        NetworkRoot.ContextMenuStrip = Me.mnuNetworkPlaces
        Me.GroupsTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {ManagedRoot, NetworkRoot})

        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStrip2.Name = "ToolStrip2"
        ' The buttons go on to a second row where the pane is too narrow for them.
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.btnNewGroup = NewToolButton("btnNewGroup", "New Group")
        Me.btnNewNetworkPlace = NewToolButton("btnNewNetworkPlace", "New Domain")
        Me.tbRefreshGroups = NewToolButton("tbRefreshGroups", "Refresh")
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewGroup, Me.btnNewNetworkPlace, Me.ToolStripSeparator9, Me.tbRefreshGroups, Me.ToolStripSeparator10, Me.ToolStripLabel1, Me.ToolStripLabel2})
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Top

        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Height = 26
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSearch = New NCI.Windows.Controls.PromptedTextBox
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.PromptText = "Search"
        Me.txtSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSearch2 = New System.Windows.Forms.Button
        Me.cmdSearch2.Name = "cmdSearch2"
        Me.cmdSearch2.Text = "Find"
        Me.cmdSearch2.Width = 50
        Me.cmdSearch2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Controls.Add(Me.txtSearch)
        Me.Panel3.Controls.Add(Me.cmdSearch2)

        Me.OL_ManagedGroups = New PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
        Me.OL_ManagedGroups.Name = "OL_ManagedGroups"
        Me.OL_ManagedGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OL_ManagedGroups.Controls.Add(Me.GroupsTree)
        Me.OL_ManagedGroups.Controls.Add(Me.Panel3)
        Me.OL_ManagedGroups.Controls.Add(Me.ToolStrip2)
        Me.NavigatorControlGroup1 = New PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
        Me.NavigatorControlGroup1.Name = "NavigatorControlGroup1"
        Me.NavigatorControlGroup1.Visible = False
        Me.NavigatorControlGroup2 = New PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
        Me.NavigatorControlGroup2.Name = "NavigatorControlGroup2"
        Me.NavigatorControlGroup2.Visible = False

        Me.ToolBox = New PureComponents.ActionSet.Navigators.OutlookNavigator
        Me.ToolBox.Name = "ToolBox"
        Me.ToolBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolBox.Controls.Add(Me.OL_ManagedGroups)
        Me.OL_ManagedGroups.SendToBack()

        '
        ' Right pane: tabs with the managed list
        '
        Me.lstClients = New ListViewEx.ListViewEx
        Me.lstClients.Name = "lstClients"
        Me.lstClients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstClients.View = System.Windows.Forms.View.Details
        Me.lstClients.FullRowSelect = True
        Me.lstClients.HideSelection = False
        Me.lstClients.AllowDrop = True
        Me.lstClients.ContextMenuStrip = Me.ClientsMenu
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1.Text = "Computer"
        Me.ColumnHeader1.Width = 140
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2.Text = "Address"
        Me.ColumnHeader2.Width = 100
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3.Text = "VNC"
        Me.ColumnHeader3.Width = 50
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4.Text = "RDP"
        Me.ColumnHeader4.Width = 50
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12.Text = "Online"
        Me.ColumnHeader12.Width = 50
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6.Text = "Last User"
        Me.ColumnHeader6.Width = 100
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7.Text = "Comments"
        Me.ColumnHeader7.Width = 150
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8.Text = "Last Polled"
        Me.ColumnHeader8.Width = 110
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9.Text = "Last Access"
        Me.ColumnHeader9.Width = 110
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10.Text = "Last Up"
        Me.ColumnHeader10.Width = 110
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11.Text = "VNC Version"
        Me.ColumnHeader11.Width = 80
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 100
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14.Text = "Location"
        Me.ColumnHeader14.Width = 100
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.lstClients.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader12, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.ColumnHeader15 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader16 = New DevComponents.AdvTree.ColumnHeader

        Me.txtEdit = New System.Windows.Forms.TextBox
        Me.txtEdit.Name = "txtEdit"
        Me.txtEdit.Visible = False
        Me.cmbTrueFalse = New System.Windows.Forms.ComboBox
        Me.cmbTrueFalse.Name = "cmbTrueFalse"
        Me.cmbTrueFalse.Items.AddRange(New Object() {"True", "False"})
        Me.cmbTrueFalse.Visible = False

        Me.MainBrowser = New SimpleBrowser.SelrolioBrowser
        Me.MainBrowser.Name = "MainBrowser"
        Me.MainBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainBrowser.Visible = False

        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Please wait..."
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.WaitPanel = New System.Windows.Forms.Panel
        Me.WaitPanel.Name = "WaitPanel"
        Me.WaitPanel.Size = New System.Drawing.Size(240, 60)
        Me.WaitPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WaitPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.WaitPanel.Controls.Add(Me.Label1)
        Me.WaitPanel.Visible = False

        Me.ContainerPanel1 = New PureComponents.EntrySet.Controls.ContainerPanel
        Me.ContainerPanel1.Name = "ContainerPanel1"
        Me.ContainerPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainerPanel1.Controls.Add(Me.lstClients)
        Me.ContainerPanel1.Controls.Add(Me.MainBrowser)
        Me.ContainerPanel1.Controls.Add(Me.txtEdit)
        Me.ContainerPanel1.Controls.Add(Me.cmbTrueFalse)
        Me.ContainerPanel1.Controls.Add(Me.WaitPanel)
        Me.WaitPanel.BringToFront()

        Me.ManagedListTab = New PureComponents.EntrySet.Controls.TabPage
        Me.ManagedListTab.Name = "ManagedListTab"
        Me.ManagedListTab.Text = "Managed List"
        Me.ManagedListTab.AccessibleDescription = "main"
        Me.ManagedListTab.Controls.Add(Me.ContainerPanel1)

        Me.RightTab = New PureComponents.EntrySet.Controls.TabControl
        Me.RightTab.Name = "RightTab"
        Me.RightTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightTab.ImageList = Me.TabImages
        Me.RightTab.ContextMenuStrip = Me.TabsMenuStrip
        Me.RightTab.Pages.Add(Me.ManagedListTab)

        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.cmdVNC = NewToolButton("cmdVNC", "VNC")
        Me.cmdRDP = NewToolButton("cmdRDP", "RDP")
        Me.cmdSSH = NewToolButton("cmdSSH", "SSH")
        Me.cmdTelnet = NewToolButton("cmdTelnet", "Command Prompt")
        Me.cmdPowerShell = NewToolButton("cmdPowerShell", "PowerShell")
        Me.cmdSnapshot = NewToolButton("cmdSnapshot", "Snapshot")
        Me.cmdRefresh = NewToolButton("cmdRefresh", "Refresh")
        Me.cmdRescanGroup = NewToolButton("cmdRescanGroup", "Rescan Group")
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripSeparator3, Me.cmdVNC, Me.cmdRDP, Me.cmdSSH, Me.cmdTelnet, Me.cmdPowerShell, Me.cmdSnapshot, Me.ToolStripSeparator4, Me.cmdRefresh, Me.ToolStripSeparator5, Me.cmdRescanGroup})
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Top
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip
        Me.miniToolStrip.Name = "miniToolStrip"

        '
        ' Task pane on the right
        '
        Me.cmdNewManagedGroup = NewButtonItem("cmdNewManagedGroup", "New Managed Group")
        Me.cmdNewComputer1 = NewButtonItem("cmdNewComputer1", "New Computer")
        Me.cmdNewComputer2 = NewButtonItem("cmdNewComputer2", "Add from Active Directory")
        Me.cmdScanGroup = NewButtonItem("cmdScanGroup", "Scan Group")
        Me.cmdSnapImage = NewButtonItem("cmdSnapImage", "Screen Snapshot")
        Me.ButtonItem2 = NewButtonItem("ButtonItem2", "Speed Test")
        Me.cmdPingComputer = NewButtonItem("cmdPingComputer", "Ping Computer")
        Me.cmdConnectVNC = NewButtonItem("cmdConnectVNC", "VNC Remote Control")
        Me.cmdConnectRDP = NewButtonItem("cmdConnectRDP", "Remote Desktop")
        Me.cmdConnectSSH = NewButtonItem("cmdConnectSSH", "SSH")
        Me.cmdDefaultConnect = NewButtonItem("cmdDefaultConnect", "Default Connect Action")
        Me.cmdMMC = NewButtonItem("cmdMMC", "Computer Management")
        Me.cmdReboot = NewButtonItem("cmdReboot", "Reboot Computer")
        Me.cmdEditStartupItemps = NewButtonItem("cmdEditStartupItemps", "Edit Startup Items")
        Me.cmdStartupItems = NewButtonItem("cmdStartupItems", "Processes")
        Me.cmdUpdateDNS = NewButtonItem("cmdUpdateDNS", "Update DNS")
        Me.cmdRemoteCommandPrompt = NewButtonItem("cmdRemoteCommandPrompt", "Remote Command Prompt")
        Me.cmdDeployEditor = NewButtonItem("cmdDeployEditor", "VNC Deployment Editor")
        Me.cmdDeployVNC = NewButtonItem("cmdDeployVNC", "Deploy VNC")
        Me.cmdRemoveVNC = NewButtonItem("cmdRemoveVNC", "Remove VNC")
        Me.cmdEnableRDP = NewButtonItem("cmdEnableRDP", "Enable RDP Access")
        Me.cmdEditScripts = NewButtonItem("cmdEditScripts", "Edit Scripts")
        Me.cmdEditCustomCommands = NewButtonItem("cmdEditCustomCommands", "Edit Custom Commands")
        Me.ButtonItem1 = NewButtonItem("ButtonItem1", "")

        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.ButtonItem() {Me.cmdNewManagedGroup, Me.cmdNewComputer1, Me.cmdNewComputer2, Me.cmdScanGroup, Me.cmdSnapImage, Me.ButtonItem2, Me.cmdPingComputer})
        Me.ItemPanel2 = New DevComponents.DotNetBar.ItemPanel
        Me.ItemPanel2.Name = "ItemPanel2"
        Me.ItemPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemPanel2.Items.AddRange(New DevComponents.DotNetBar.ButtonItem() {Me.cmdConnectVNC, Me.cmdConnectRDP, Me.cmdConnectSSH, Me.cmdDefaultConnect, Me.cmdMMC, Me.cmdReboot, Me.cmdEditStartupItemps, Me.cmdStartupItems, Me.cmdUpdateDNS, Me.cmdRemoteCommandPrompt})
        Me.ItemPanel3 = New DevComponents.DotNetBar.ItemPanel
        Me.ItemPanel3.Name = "ItemPanel3"
        Me.ItemPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemPanel3.Items.AddRange(New DevComponents.DotNetBar.ButtonItem() {Me.cmdDeployEditor, Me.cmdDeployVNC, Me.cmdRemoveVNC, Me.cmdEnableRDP, Me.cmdEditScripts, Me.cmdEditCustomCommands})

        Me.tbGeneralTasks = New DevComponents.DotNetBar.ExpandablePanel
        Me.tbGeneralTasks.Name = "tbGeneralTasks"
        Me.tbGeneralTasks.TitleText = "General Tasks"
        Me.tbGeneralTasks.Height = 7 * 30 + 30
        Me.tbGeneralTasks.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbGeneralTasks.Controls.Add(Me.ItemPanel1)
        Me.ItemPanel1.BringToFront()
        Me.tbRemoteManagement = New DevComponents.DotNetBar.ExpandablePanel
        Me.tbRemoteManagement.Name = "tbRemoteManagement"
        Me.tbRemoteManagement.TitleText = "Remote Management"
        Me.tbRemoteManagement.Height = 10 * 30 + 30
        Me.tbRemoteManagement.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbRemoteManagement.Controls.Add(Me.ItemPanel2)
        Me.ItemPanel2.BringToFront()
        Me.tbDeploymentTasks = New DevComponents.DotNetBar.ExpandablePanel
        Me.tbDeploymentTasks.Name = "tbDeploymentTasks"
        Me.tbDeploymentTasks.TitleText = "Deployment"
        Me.tbDeploymentTasks.Height = 6 * 30 + 30
        Me.tbDeploymentTasks.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbDeploymentTasks.Controls.Add(Me.ItemPanel3)
        Me.ItemPanel3.BringToFront()

        Me.cmbScripts = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbScripts.Name = "cmbScripts"
        Me.cmbScripts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScripts.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdExecute = New DevComponents.DotNetBar.ButtonX
        Me.cmdExecute.Name = "cmdExecute"
        Me.cmdExecute.Text = "Execute Script"
        Me.cmdExecute.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Controls.Add(Me.cmdExecute)
        Me.Panel2.Controls.Add(Me.cmbScripts)
        Me.ExpandablePanel3 = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanel3.Name = "ExpandablePanel3"
        Me.ExpandablePanel3.TitleText = "Remote Scripts"
        Me.ExpandablePanel3.Height = 90
        Me.ExpandablePanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanel3.Controls.Add(Me.Panel2)
        Me.Panel2.BringToFront()

        Me.cmbCommands = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbCommands.Name = "cmbCommands"
        Me.cmbCommands.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommands.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdExecuteCommand = New DevComponents.DotNetBar.ButtonX
        Me.cmdExecuteCommand.Name = "cmdExecuteCommand"
        Me.cmdExecuteCommand.Text = "Run Command"
        Me.cmdExecuteCommand.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Controls.Add(Me.cmdExecuteCommand)
        Me.Panel4.Controls.Add(Me.cmbCommands)
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.TitleText = "Custom Commands"
        Me.ExpandablePanel1.Height = 90
        Me.ExpandablePanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanel1.Controls.Add(Me.Panel4)
        Me.Panel4.BringToFront()

        ' Top-docked panels are laid out from the last added, so they are added bottom first.
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.ExpandablePanel1)
        Me.Panel1.Controls.Add(Me.ExpandablePanel3)
        Me.Panel1.Controls.Add(Me.tbDeploymentTasks)
        Me.Panel1.Controls.Add(Me.tbRemoteManagement)
        Me.Panel1.Controls.Add(Me.tbGeneralTasks)

        Me.ngCommonTasks = New PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
        Me.ngCommonTasks.Name = "ngCommonTasks"
        Me.ngCommonTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ngCommonTasks.Controls.Add(Me.Panel1)
        Me.OutlookNavigator1 = New PureComponents.ActionSet.Navigators.OutlookNavigator
        Me.OutlookNavigator1.Name = "OutlookNavigator1"
        ' The navigator keeps its own width (200, or a bar when collapsed) at the right edge; the
        ' splitter follows it.
        Me.OutlookNavigator1.Width = 200
        Me.OutlookNavigator1.Dock = System.Windows.Forms.DockStyle.Right
        Me.OutlookNavigator1.Controls.Add(Me.ngCommonTasks)
        Me.ngCommonTasks.SendToBack()

        Me.NavigatorMenuSection1 = New PureComponents.ActionSet.Navigators.Items.NavigatorMenuSection
        Me.NavigatorMenuItem1 = New PureComponents.ActionSet.Navigators.Items.NavigatorMenuItem
        Me.NavigatorMenuItem2 = New PureComponents.ActionSet.Navigators.Items.NavigatorMenuItem
        Me.NavigatorMenuItem3 = New PureComponents.ActionSet.Navigators.Items.NavigatorMenuItem
        Me.NavigatorMenuItem4 = New PureComponents.ActionSet.Navigators.Items.NavigatorMenuItem
        Me.NavigatorMenuItem5 = New PureComponents.ActionSet.Navigators.Items.NavigatorMenuItem
        Me.NavigatorGroupItemContainer7 = New PureComponents.ActionSet.Navigators.Items.NavigatorGroupItemContainer
        Me.NavigatorGroupItemContainerPanel7 = New PureComponents.ActionSet.Navigators.Items.NavigatorGroupItemContainerPanel
        Me.NavigatorsThemeController1 = New PureComponents.ActionSet.Navigators.NavigatorsThemeController

        '
        ' Split containers: groups | (tabs | tasks)
        '
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Panel1.Controls.Add(Me.RightTab)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.OutlookNavigator1)

        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolBox)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)

        '
        ' frmMain
        '
        Me.SuspendLayout()
        Me.Name = "frmMain"
        Me.Text = "VNCScan Console"
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AllowDrop = True
        Me.MainMenuStrip = Me.MainMenu
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MainMenu)
        Me.ResumeLayout(False)
        Me.PerformLayout()
        Try
            Me.SplitContainer1.SplitterDistance = 200
            Me.SplitContainer2.SplitterDistance = Me.SplitContainer2.Width - 200
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Groups tree"

    ''' <summary>
    ''' Fills the managed-groups root of the tree from PS.GetGroups (rank order when SortSpecial is
    ''' set) and selects SelectedGroup again, which reloads its computers.
    ''' </summary>
    Public Sub FillScanNames()
        Try
            Dim Groups(,) As String = PS.GetGroups()
            Dim Root As TreeNode = GroupsTree.Nodes(0)
            Dim Reselect As TreeNode = Nothing
            ' Clearing the nodes moves the selection from node to node, which changes SelectedGroup.
            Dim Keep As String = SelectedGroup
            Dim i As Integer

            GroupsTree.BeginUpdate()
            Root.Nodes.Clear()
            For i = 0 To UBound(Groups, 1)
                If Groups(i, 0) <> "" Then
                    Dim n As New TreeNode(Groups(i, 0))
                    n.ImageIndex = 1
                    n.SelectedImageIndex = 1
                    n.ContextMenuStrip = GroupsMenuStrip
                    Root.Nodes.Add(n)
                    If n.Text = Keep Then Reselect = n
                End If
            Next
            Root.Expand()
            GroupsTree.EndUpdate()

            If Reselect IsNot Nothing Then
                GroupsTree.SelectedNode = Reselect
            End If
        Catch ex As Exception
            GroupsTree.EndUpdate()
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub GroupsProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups11.Click
        If SelectedGroup = "" Then Exit Sub
        GroupPropertiesForm = New frmGroupProperties
        GroupPropertiesForm.EditGroup(SelectedGroup, False)
        GroupPropertiesForm.Show()
    End Sub

    Private Sub GroupsAddRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups2.Click
        If SelectedGroup = "" Then Exit Sub
        GroupPropertiesForm = New frmGroupProperties
        GroupPropertiesForm.EditGroup(SelectedGroup, True)
        GroupPropertiesForm.Show()
    End Sub

    ''' <summary>
    ''' Opens the addresses the selected group keeps out (ignorelist.xml).
    ''' </summary>
    Private Sub GroupsIgnoreList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups13.Click
        If SelectedGroup = "" Then Exit Sub
        Dim IgnoreList As New frmIgnoreList(SelectedGroup)
        IgnoreList.Show()
    End Sub

#End Region

#Region "Scanning"

    ''' <summary>
    ''' Scans the group's address range (StartIP to EndIP), or its stored computers when it has
    ''' no valid range, in the scanning window; Interactive shows the window.
    ''' </summary>
    Public Sub StartScan(ByVal Interactive As Boolean, ByVal GroupName As String)
        If GroupName = "" Then Exit Sub
        Try
            Dim Addresses As New ArrayList
            Dim StartIP As String = GroupSettings.StartIP(GroupName)
            Dim EndIP As String = GroupSettings.EndIP(GroupName)
            If IsValidIP(StartIP) And IsValidIP(EndIP) Then
                Dim Range As New vncscan.RangeCounter(StartIP, EndIP)
                If Range.GetIPCount() > 0 Then
                    Addresses = Range.GetIPs()
                End If
            End If
            If Addresses.Count = 0 Then
                Addresses = GroupSettings.GetComputerNames(GroupName)
            End If
            If Addresses Is Nothing OrElse Addresses.Count = 0 Then
                DW("Nothing to scan in " & GroupName)
                Exit Sub
            End If

            DW("Scanning " & GroupName & ": " & Addresses.Count & " addresses")
            CaughtEnding = False
            ScanningStatus = New frmScanning(Addresses, GroupName)
            ScanningStatus.Start()
            ScanningStatus.Visible = Interactive
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub ScanningStatus_Completed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScanningStatus.Completed
        ShouldRefresh = True
    End Sub

    ''' <summary>
    ''' An address of the scanned range that answers and belongs to no computer of the group yet
    ''' arrives as the address itself; it is added to the group under its DNS name (or the
    ''' address when the group does not resolve names).
    ''' </summary>
    Private Sub ScanningStatus_BgUpdate(ByVal group As String, ByVal HostName As String, ByVal VNC As Boolean, ByVal RDP As Boolean, ByVal Ping As Boolean) Handles ScanningStatus.BgUpdate
        If Not (VNC Or RDP Or Ping) Then Exit Sub
        If Not IsValidIP(HostName) Then Exit Sub
        Try
            If GroupSettings.GetHostNameFromIP(HostName, group) <> "" Then Exit Sub
            Dim Found As New ComputerProps
            Found.IPAddress = HostName
            Found.HostName = HostName
            If LCase(GroupSettings.DontResolveDNS(group)) <> "true" Then
                Found.HostName = Selrolio.CoolStuff.ResolveToHostName(HostName)
            End If
            Found.PortNum = GroupSettings.PortNum(group)
            Found.FoundVNC = VNC.ToString
            Found.HasRDP = RDP.ToString
            Found.Online = "True"
            Found.LastPolled = Now.ToString
            Found.LastUp = Now.ToString
            gComputer.SetSettings(Found, group)
            DW("Found " & Found.HostName & " (" & HostName & ") in " & group)
            ShouldRefresh = True
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the background check of every group that allows it on its own thread. tmScan stays
    ''' off until the scanner reports Finished.
    ''' </summary>
    Private Sub BeginBGScan()
        Try
            Dim Groups As New ArrayList
            For Each g As String In PS.GetGroupsSimpleAL
                If g <> "" AndAlso GroupSettings.NoBackgroundScan(g) = False Then
                    GroupSettings.BGScaning(g) = True
                    Groups.Add(g)
                End If
            Next
            If Groups.Count = 0 Then Exit Sub

            tmScan.Enabled = False
            bgScanner = New vncscan.clsNoBackgroundScanner(Groups)
            NoBackgroundScanThread = New Thread(AddressOf bgScanner.ScanMultipleGroups)
            NoBackgroundScanThread.IsBackground = True
            NoBackgroundScanThread.Start()
        Catch ex As Exception
            DW(ex.ToString)
            tmScan.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Where a Wake-on-LAN packet for the computer at Address goes: the broadcast address of this
    ''' machine's network that holds Address, or "" (the general broadcast) when none does.
    ''' </summary>
    Private Function WakeOnLANTarget(ByVal Address As String) As String
        Try
            Dim ip As Net.IPAddress = Nothing
            If Not Net.IPAddress.TryParse(Trim(Address), ip) OrElse ip.AddressFamily <> Net.Sockets.AddressFamily.InterNetwork Then Return ""
            Dim a() As Byte = ip.GetAddressBytes()
            For Each nic As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                For Each ua As Net.NetworkInformation.UnicastIPAddressInformation In nic.GetIPProperties().UnicastAddresses
                    If ua.Address.AddressFamily <> Net.Sockets.AddressFamily.InterNetwork OrElse ua.IPv4Mask Is Nothing Then Continue For
                    Dim l() As Byte = ua.Address.GetAddressBytes()
                    Dim m() As Byte = ua.IPv4Mask.GetAddressBytes()
                    Dim b(3) As Byte
                    Dim Same As Boolean = True
                    For i As Integer = 0 To 3
                        If (a(i) And m(i)) <> (l(i) And m(i)) Then Same = False
                        b(i) = l(i) Or (Not m(i))
                    Next
                    If Same Then Return New Net.IPAddress(b).ToString
                Next
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Return ""
    End Function

#End Region

#Region "Connections"

    Private Sub ConnectToSelectedTS()
        Connect2RDP_New()
    End Sub

    ''' <summary>
    ''' True while the managed list (page 0) is the page shown.
    ''' </summary>
    Private Function LocalNetworkTabSelected() As Boolean
        Try
            Return RightTab.SelectedIndex = 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub mnuViewOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients3_2.Click
        If RightTab.SelectedIndex <> 0 Then Exit Sub
        ConnectToVNC(True)
        Try
            lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuTelnet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients3_6.Click
        ConnecttoTelnet()
    End Sub

    Private Sub lstClients_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClients.KeyUp
        Select Case e.KeyCode
            Case Keys.Delete
                If lstClients.SelectedItems.Count > 0 And GroupSelected() Then
                    mnuDelete_Click(sender, e)
                End If
            Case Keys.F5
                RefreshClients()
            Case Keys.Enter
                If lstClients.SelectedItems.Count > 0 Then
                    lstClients_DoubleClick(sender, e)
                End If
        End Select
    End Sub

    Private Sub mf_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mf.Closed
        Me.UseWaitCursor = False
        WaitPanel.Visible = False
        ShouldRefresh = True
    End Sub

#End Region

#Region "Windows passwords"

    ''' <summary>
    ''' Opens the wizard that sets the password of a Windows account on the selected computers.
    ''' </summary>
    Private Sub mnuChangeWindowsPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients1_9.Click
        Dim pcNames() As String = GetSelectedComputers()
        If pcNames Is Nothing Then Exit Sub
        Dim PasswordWizard As New frmWindowsPasswordWizard(New ArrayList(pcNames))
        PasswordWizard.Show()
    End Sub

#End Region

#Region "Custom commands and scripts"

    ''' <summary>
    ''' Runs the named custom command for one computer: the placeholders are filled from that
    ''' computer's stored data and the command is written to its own temporary script.
    ''' </summary>
    Private Sub RunCustomCommand(ByVal CommandName As String, ByVal HostName As String, ByVal GroupName As String)
        If CommandName = "" Or HostName = "" Then Exit Sub
        CleanTempTimer.Stop()
        CleanTempTimer.Interval = 5 * 60000
        CleanTempTimer.Start()
        Try
            Dim cc As New VNCScanSettings.CustomCommands()
            Dim sCommand As String = cc.GetSettingstr(CommandName, "Command", "")
            Dim CommandWindowOpen As Boolean = False
            Try
                CommandWindowOpen = cc.GetSettingstr(CommandName, "commandwindowopen", False)
            Catch ex As Exception

            End Try

            Dim mac As String = ""
            Dim ip As String = ""
            Dim username As String = ""
            Dim host As String = HostName
            Dim comm As String = ""
            Try
                mac = Replace(gComputer.Mac(HostName, GroupName), "-", ":")
                ip = gComputer.IPAddress(HostName, GroupName)
                username = Trim(gComputer.LastUser(HostName, GroupName))
                host = gComputer.Computer(HostName, GroupName)
                comm = gComputer.Comments(HostName, GroupName)
            Catch ex As Exception
                DW(ex.ToString)
            End Try
            If host = "" Then host = HostName

            Dim Address As String = HostName
            If ip <> "" AndAlso IsValidIP(ip) AndAlso gComputer.ShouldUseIP(HostName, GroupName) Then
                Address = ip
            End If

            If sCommand <> "" Then
                Dim bAddress As String = EscapeBatchValue(Address)
                Dim bHost As String = EscapeBatchValue(host)
                Dim bMac As String = EscapeBatchValue(mac)
                Dim bUser As String = EscapeBatchValue(username)
                Dim bIp As String = EscapeBatchValue(ip)
                Dim bComm As String = EscapeBatchValue(comm)
                sCommand = Replace(sCommand, "%host%", bAddress)
                sCommand = Replace(sCommand, "%HOST%", bAddress)
                sCommand = Replace(sCommand, "%HOSTNAME%", bHost)
                sCommand = Replace(sCommand, "%hostname%", bHost)
                sCommand = Replace(sCommand, "%MAC%", bMac)
                sCommand = Replace(sCommand, "%mac%", bMac)
                sCommand = Replace(sCommand, "%USERNAME%", bUser)
                sCommand = Replace(sCommand, "%username%", bUser)
                sCommand = Replace(sCommand, "%IP%", bIp)
                sCommand = Replace(sCommand, "%ip%", bIp)
                sCommand = Replace(sCommand, "%COMMENT%", bComm)
                sCommand = Replace(sCommand, "%comment%", bComm)
                sCommand = Replace(sCommand, "%PROGPATH%", """" & Application.StartupPath & """")
                sCommand = Replace(sCommand, "%progpath%", """" & Application.StartupPath & """")
                sCommand = Replace(sCommand, "%GROUPSPATH%", GroupsPath)
                sCommand = Replace(sCommand, "%groupspath%", GroupsPath)
                sCommand = Replace(sCommand, "%GROUP%", EscapeBatchValue(GroupName))
                sCommand = Replace(sCommand, "%group%", EscapeBatchValue(GroupName))

                Dim ScriptFile As String = Application.StartupPath & "\tmpcmd_" & Now.Ticks & ".cmd"
                Dim m As New StreamWriter(ScriptFile)
                m.WriteLine(sCommand)
                If CommandWindowOpen Then
                    m.WriteLine("pause")
                    m.WriteLine("del """ & ScriptFile & """")
                Else
                    m.WriteLine("del """ & ScriptFile & """")
                    m.WriteLine("exit")
                End If
                m.Flush()
                m.Close()

                DW("Running custom command " & CommandName & " for " & HostName)
                Shell("""" & ScriptFile & """", AppWinStyle.NormalFocus)
            End If

            Dim MLog As New VNCScanSettings.MaintenanceLogs(HostName)
            MLog.AddLog(HostName, "Custom Tool Usage Log", "Command Line: " & sCommand)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the named custom command for the selected computers.
    ''' </summary>
    Private Sub RunCustomCommand2(ByVal CommandName As String)
        If CommandName = "" Then Exit Sub
        RunCustomCommand(CommandName)
    End Sub

    ''' <summary>
    ''' Thread entry. The thread name is a script folder under ScriptsRoot, run on every selected
    ''' computer, or "SelrolioRemoteCommandPrompt", which opens a remote command prompt on each
    ''' through the script engine (PS.ScriptEngine) with the computer's Windows credentials.
    ''' </summary>
    Private Sub RemoteScriptThread()
        Dim ScriptName As String = Thread.CurrentThread.Name
        Dim Group As String = SelectedGroup
        Dim Computers As ArrayList
        Try
            Computers = CType(Me.Invoke(New Func(Of ArrayList)(Function() SelectedComputers(False))), ArrayList)
        Catch ex As Exception
            DW(ex.ToString)
            Exit Sub
        End Try

        For Each Comp As lComputer In Computers
            Try
                If Comp.HostName = "" Then Continue For
                Dim Address As String = Comp.Address
                If Address = "" Then Address = Comp.HostName

                If ScriptName = "SelrolioRemoteCommandPrompt" Then
                    Dim Auth() As String = GetUserName(Group, Comp.HostName)
                    Dim Args As String = "\\" & Address
                    If Auth(0) <> "" Then
                        Args = Args & " -u """ & Auth(0) & """ -p """ & Auth(1) & """"
                    End If
                    Args = Args & " cmd.exe"
                    DW("Remote command prompt on " & Address)
                    Process.Start(Application.StartupPath & "\" & PS.ScriptEngine, Args)
                Else
                    DW("Running script " & ScriptName & " on " & Address)
                    Dim r As New remoteExec
                    r.StartScripting(Address, ScriptName, Group, Comp.HostName, False)
                End If
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        Next
    End Sub

#End Region

#Region "DNS"

    ''' <summary>
    ''' Resolves every computer of the group again and stores the addresses found.
    ''' </summary>
    Private Sub UpdateDNS(ByVal GroupName As String)
        If PS.DisableDNSCheck Then Exit Sub
        If GroupName = "" Then Exit Sub
        Try
            Dim Names As ArrayList = GroupSettings.GetComputerNames_AL(GroupName)
            For Each Name As String In Names
                ResolveAndStore(Name, GroupName)
            Next
            If GroupName = SelectedGroup Then ShouldRefresh = True
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Thread entry: resolves the selected computers again and stores the addresses found.
    ''' </summary>
    Private Sub UpdateSelectedDNS()
        If PS.DisableDNSCheck Then Exit Sub
        Dim Group As String = SelectedGroup
        Dim Names As New ArrayList
        Try
            Me.Invoke(New MethodInvoker(Sub()
                                            For Each lvi As ListViewItem In lstClients.SelectedItems
                                                Names.Add(lvi.Text)
                                            Next
                                        End Sub))
        Catch ex As Exception
            DW(ex.ToString)
            Exit Sub
        End Try
        For Each Name As String In Names
            ResolveAndStore(Name, Group)
        Next
        ShouldRefresh = True
    End Sub

    Private Sub ResolveAndStore(ByVal HostName As String, ByVal GroupName As String)
        Try
            Dim ip As String = Selrolio.CoolStuff.ResolveToIP(HostName)
            If IsValidIP(ip) And ip <> "0.0.0.0" Then
                gComputer.IPAddress(HostName, GroupName) = ip
                gComputer(HostName, GroupName) = Now
                DW("DNS: " & HostName & " = " & ip)
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

#End Region

#Region "In-place edits of the managed list"

    Private Sub SetIPAddressCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.IPAddress(HostName, GroupName) = Value
    End Sub

    Private Sub SetFoundVNCCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        Try
            gComputer.FoundVNC(HostName, GroupName) = CBool(Value)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub SetHasRDPCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        Try
            gComputer.HasRDP(HostName, GroupName) = CBool(Value)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub SetOnlineCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        Try
            gComputer.Online(HostName, GroupName) = CBool(Value)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub SetLastUserCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.LastUser(HostName, GroupName) = Value
    End Sub

    Private Sub SetCommentsCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.Comments(HostName, GroupName) = Value
    End Sub

    Private Sub SetLastPolledCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.LastPolled(HostName, GroupName) = Value
    End Sub

    Private Sub SetLastAccessCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.LastAccess(HostName, GroupName) = Value
    End Sub

    Private Sub SetLastUpCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.LastUp(HostName, GroupName) = Value
    End Sub

    Private Sub SetVNCVersionCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.VNCVersion(HostName, GroupName) = Value
    End Sub

    Private Sub SetUserCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.User(HostName, GroupName) = Value
    End Sub

    Private Sub SetLocationCOM(ByVal HostName As String, ByVal GroupName As String, ByVal Value As String)
        gComputer.Location(HostName, GroupName) = Value
    End Sub

#End Region

End Class
