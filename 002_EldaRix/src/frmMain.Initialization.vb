' Startup and housekeeping code for the main form. InitMainForm sizes the two image lists, fills
' them from the .ico files in the icons folder, restores the saved window state and size, then
' hands over to InitSettings. InitSettings creates registry keys, seeds the database and viewer
' paths, writes first-run defaults, starts the clock and update timers, and fills the domain,
' script and command menus. Thumbnail tabs are rebuilt from tm_*.ini files beside the executable
' and are removed through CloseThumbnailTab, which each container reaches through its ShouldClose
' event. QuickRDP opens a Remote Desktop session in a new RightTab page, sized and configured from
' values read from PS.
Imports Microsoft.Win32
Imports System.IO
Imports clsThumbNail

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

#Region "Timers"

#End Region

#End Region


    ''' <summary>
    ''' Any drag entering the form only moves focus to lstClients; the drag effect is left
    ''' unchanged.
    ''' </summary>
    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        lstClients.Focus()
    End Sub


    Private Sub Navigate3()
        Try
            If Not InStr(PS.DefaultHomepage, "http://www.remoteconsole.example/blog/?ver=", CompareMethod.Binary) Then
                Dim ver As String
                ver = Application.ProductVersion
                If Registered Then
                    MainBrowser.Navigate3("http://www.remoteconsole.example/blog/?ver=" & ver)
                    MainBrowser.Navigate3("http://www.remoteconsole.example/blog/?ver=" & ver & "." & DaysLeft)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as one value is blank, checked in this order: the login name when
    ''' UseWindowsLogon is set, then the password, then the Windows user name. It returns False only
    ''' when every checked value is non-empty.
    ''' </summary>
    Private Function no_login_info() As Boolean
        Dim err As Boolean = False
        If PS.UseWindowsLogon = True And PS.msLoginName = "" Then
            Return True
        End If

        If PS.Password = "" Then
            Return True
        End If

        If PS.WindowsUserName = "" Then
            Return True
        End If

        Return err
    End Function

#Region "Initialization"

    Private Sub InitMainForm()
        DW("Initializing...")

        BetaVersion = ""

        DW("Version: " & Application.ProductVersion)

        ' Large icons are 48x48 and small ones 16x16, both at 32-bit depth. The same Icon is added
        ' to both lists, so a given index refers to the same file in each list as long as both
        ' adds succeed.
        LargeImageList.ImageSize = New System.Drawing.Size(48, 48)
        SmallImagelist.ImageSize = New System.Drawing.Size(16, 16)
        LargeImageList.TransparentColor = System.Drawing.Color.Transparent
        LargeImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        SmallImagelist.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit

        Try
            DW("Loading icons...")
            ' A missing icons folder makes GetFiles throw. The outer Catch swallows it, which also
            ' skips assigning the lists to lstClients.
            Dim fl As DirectoryInfo = New DirectoryInfo(Application.StartupPath & "\icons")
            Dim fis() As FileInfo
            Dim i As Integer
            fis = fl.GetFiles("*.ico")
            ' With no .ico files GetFiles returns an empty array, UBound gives -1, and the loop
            ' body never runs.
            For i = 0 To UBound(fis)
                Try
                    Dim NewIcon As Icon
                    NewIcon = New Icon(fis(i).FullName)
                    LargeImageList.Images.Add(NewIcon)
                    SmallImagelist.Images.Add(NewIcon)
                Catch ex As Exception
                    ' A file that cannot be loaded as an icon reports its path and error in a
                    ' message box, and loading continues with the next file.
                    MsgBox("Error adding " & fis(i).FullName & " to the list of icons." & vbCrLf & vbCrLf & ex.Message)
                End Try
            Next
            lstClients.LargeImageList = LargeImageList
            lstClients.SmallImageList = SmallImagelist
        Catch ex As Exception
        End Try


        DW("Setting Windows State")
        Try
            Dim s As String

            s = PS.WindowState

            ' The saved state is converted implicitly to a FormWindowState; a value that cannot
            ' convert throws, and the current state is kept.
            Me.WindowState = s
        Catch ex As Exception
        End Try
        Try
            ' The saved size is applied only when both dimensions are positive, so a zero from an
            ' unset value keeps the designer size.
            If PS.Window_Width > 0 And PS.Window_Height > 0 Then
                Me.Size = New System.Drawing.Size(PS.Window_Width, PS.Window_Height)
            End If

        Catch ex As Exception

        End Try

        DW("Calling InitSettings")

        InitSettings()

        DW("At the end of InitMainForm")

        ' AllSetUp becomes True only after InitSettings returns; an exception escaping
        ' InitSettings leaves it False.
        AllSetUp = True

    End Sub

    Private Sub CreatePsExecKeys()
        Dim psk As Microsoft.Win32.RegistryKey
        psk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Sysinternals\PsExec")
        psk.SetValue("EulaAccepted", 1)
        ' Flush writes the EulaAccepted value to disk at once rather than waiting for the key to
        ' close.
        psk.Flush()
    End Sub

    ''' <summary>
    ''' Second stage of startup, called from InitMainForm. LastRun is read into s before anything
    ''' writes it, because an empty value later marks the first run and selects the defaults block.
    ''' </summary>
    Private Sub InitSettings()
        Dim s As String

        s = PS.LastRun

        DW("Creating registry root")

        aKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
        CreatePsExecKeys()

        If PS.ScriptEngine = "" Then
            PS.ScriptEngine = "beyondexecv2.exe"
        End If

        GroupsRoot = SettingsRoot & "\VNCScan\data"

        ' When the database file is missing, the .bak template beside the executable is copied in
        ' its place. A failed copy is only passed to DW, and the version check below runs anyway.
        If Not File.Exists(SettingsRoot & "\data\vncscan.mdb") Then
            Try
                File.Copy(Application.StartupPath & "\vncscan.mdb.bak", SettingsRoot & "\data\vncscan.mdb")
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        End If
        PleaseWait.Hide()

        Dim dv As New clsDatabaseVer

        ' A database reporting a version below 5 is run through DatabaseInit before the settings
        ' objects below are built.
        If dv.DataBaseVer < 5 Then
            dv.DatabaseInit()
        End If

        GroupSettings = New VNCScanSettings.clsGroupSettings
        gComputer = New VNCScanSettings.ClientSettings()
        cLog = New clsConnectionLogs()

        'VNC Push installation path

        PushPath = PS.PushPath

        ' PushPath falls back to vnc7.cmd under RootDrive\FastPush only when the stored path is
        ' missing and the fallback exists. Otherwise the stored value is kept even if it points
        ' nowhere.
        If Not File.Exists(PushPath) Then
            DW("Setting up PushPath")
            If File.Exists(RootDrive & "\FastPush\vnc7\vnc7.cmd") Then
                PushPath = RootDrive & "\FastPush\vnc7\vnc7.cmd"
                PS.PushPath = PushPath
            End If
        End If

        Try
            ' Deleting reset.tmp before clearing KGFound means the reset happens on a single
            ' start. If the delete fails, KGFound is left as is and the file remains, so the reset
            ' is tried again next start.
            If File.Exists(Application.StartupPath & "\reset.tmp") Then
                File.Delete(Application.StartupPath & "\reset.tmp")
                PS.KGFound = False
            End If
        Catch ex As Exception

        End Try

        'Global path to the viewer

        VNCPath = PS.VNCPath

        ' The viewer path is resolved in order: the stored path if it exists, then vncviewer.exe
        ' beside the executable, else PS.FindVNCPath. After FindVNCPath the local VNCPath is not
        ' reassigned here.
        If Not File.Exists(VNCPath) Then
            If Not File.Exists(Application.StartupPath & "\vncviewer.exe") Then
                PS.FindVNCPath()

            Else
                VNCPath = Application.StartupPath & "\vncviewer.exe"
                PS.VNCPath = VNCPath
            End If
        End If

        DW("VNCPath = " & VNCPath)

        ' On the first run an empty LastRun stores these defaults along with today's date, so this
        ' block runs only once. RDP_Resolution "1" maps to 800x600 in QuickRDP.
        If s = "" Then

            DW("LastRun = nothing")
            SelectedGroup = ""
            PS.LastGroup = SelectedGroup
            PS.VNCPath = VNCPath
            PS.CheckForUpdates = "True"
            PS.ShowUpdateNotice = True
            PS.LastRun = Date.Today()
            PS.RDP_Resolution = "1"
            PS.ShowDefaultHomepageOnStart = True
            PS.BackgroundInterval = 5
            PS.Flush()
        Else
            SelectedGroup = PS.LastGroup 'Get last group selected 
        End If

        'Get last tree sort 
        CurrentSort = PS.SortOrder

        DW("Selectedgroup = " & SelectedGroup)

        'Check for updates at start unless user doesn't want to automatically
        If PS.CheckForUpdates = "" Then
            CheckUpdate = True
            PS.CheckForUpdates = "True"
        Else
            CheckUpdate = CBool(PS.CheckForUpdates)
        End If

        tmrClock.Start()

        If CheckUpdate = True Then
            DW("Setting the update checker")
            ' The first check runs on a background thread so startup does not wait for it.
            ' IsBackground lets the process exit without waiting on it, and later checks come from
            ' the UpdateChecker timer.
            Dim t As New Threading.Thread(AddressOf CheckForUpdate)
            t.IsBackground = True
            t.Start()

            DW("Starting update checker timer")
            ' 1000 ms x 60 x 60 x 2 = 7,200,000 ms, so the timer fires every two hours.
            UpdateChecker.Interval = ((1000 * 60) * 60) * 2 '2 hours
            UpdateChecker.Enabled = True
            Me.UpdateChecker.Start()
        End If


        Try
            DW("Setting listview icons or details view")
            If PS.LastView = "" Then
                PS.LastView = "1"
            End If

            ' Val turns LastView into a number that becomes the list view mode; the default "1"
            ' stored above is used when nothing was saved.
            lstClients.View = Val(PS.LastView)

        Catch ex As Exception

        End Try

        DW("Clearing locks")
        ' Lock files left by an earlier run are removed before the domain, script and command
        ' lists are filled.
        ClearLocks(GetClientsPath)

        MaintLog = New clsMaintLog

        DW("Filling Domains list")
        FillDomains()

        DW("Filling commands menus")
        FillScriptsMenu()
        FillCommands()

        Selrolio.CoolStuff.EnableNLA()

        DW("InitSettings Completed")

    End Sub

    ''' <summary>
    ''' The second message only reports SelectedGroup, which InitSettings set from LastGroup, or to
    ''' empty on a first run.
    ''' </summary>
    Private Sub InitGroupBox()
        DW("Filling the groups list for the first time...")
        FillScanNames()

        DW("Filling the computer names for the first time. SelectedGroup = " & SelectedGroup)

    End Sub
#End Region


    'Handles the removal of thumbnail tabs

    Private Sub CloseThumbnailTab(ByVal Name As String)

        'Remove the save file
        Try
            ' St captures the selected page index up front, and the container is taken as the
            ' first control on that page. Answering No closes it, disposes the page and deletes
            ' its tm_<tab text>.ini file, so the tab is not rebuilt at the next start. Answering
            ' Yes closes and disposes it but keeps the file.
            Dim St As Integer = RightTab.SelectedIndex()

            If MsgBox("Would you like to save this data so that the thumbnails are reloaded the next time that VENM Console starts?", MsgBoxStyle.YesNo, "Save Thumbnail Tab Data?") = MsgBoxResult.No Then
                CType(CType(RightTab.Pages(RightTab.SelectedIndex), Control).Controls(0), ThumbnailContainer).Close()

                Try
                    ' The file name is built from the page's text before the page is disposed on
                    ' the next line.
                    Dim FileName As String = Application.StartupPath & "\tm_" & CType(RightTab.Pages(RightTab.SelectedIndex), Control).Text & ".ini"


                    CType(RightTab.Pages(St), System.ComponentModel.Component).Dispose()
                    File.Delete(FileName)
                Catch ex As Exception

                End Try


            Else

                Try
                    CType(CType(RightTab.Pages(RightTab.SelectedIndex), Control).Controls(0), ThumbnailContainer).Close()
                    CType(RightTab.Pages(St), System.ComponentModel.Component).Dispose()
                Catch ex As Exception

                End Try
            End If


            ' Whichever answer is given, the first tab is selected afterwards.
            RightTab.SelectedIndex = 0
        Catch ex As Exception
        End Try

    End Sub

    'Please note that this will work with a v2 compatible thumbnail library
    Private Sub LoadExistingThumbnailTabs()
        Try

            Dim fl As DirectoryInfo = New DirectoryInfo(Application.StartupPath())
            Dim fis() As FileInfo
            Dim i As Integer

            Dim ErrorGettingXML As Boolean

            ' Each tm_<name>.ini file beside the executable becomes one tab named <name>; for
            ' example, tm_Lab.ini gives a tab called Lab. Replace removes every occurrence, so a
            ' name that itself contains tm_ or .ini loses those parts too.
            fis = fl.GetFiles("tm_*.ini")
            ErrorGettingXML = False
            For i = 0 To UBound(fis)

                Try

                    Dim TabName As String
                    TabName = Replace(fis(i).Name, "tm_", "")
                    TabName = Replace(TabName, ".ini", "")

                    Dim NewTab As New PureComponents.EntrySet.Controls.TabPage

                    NewTab.Text = TabName
                    NewTab.AccessibleDescription = "thumbnails"

                    Try

                        ' The container is wired to this form's handlers before LoadThumbnails, so
                        ' any event raised during loading reaches them. ShouldClose leads to
                        ' CloseThumbnailTab, which removes the tab later.
                        Dim tn As New clsThumbNail.ThumbnailContainer(True, TabName, False, "")
                        AddHandler tn.Connect, New clsThumbNail.ThumbnailContainer.ConnectEventHandler(AddressOf TnConnect)

                        AddHandler tn.GotoComputer, New clsThumbNail.ThumbnailContainer.GotoComputerEventHandler(AddressOf tbGotoComputer)
                        AddHandler tn.ShouldClose, New clsThumbNail.ThumbnailContainer.ShouldCloseEventHandler(AddressOf CloseThumbnailTab)
                        AddHandler tn.dWrite, New clsThumbNail.ThumbnailContainer.dWriteEventHandler(AddressOf DW)
                        tn.LoadThumbnails()


                        ' The container is the page's first control, which is where
                        ' CloseThumbnailTab looks for it as Controls(0).
                        NewTab.Controls.Add(tn)
                        NewTab.Controls(0).Dock = DockStyle.Fill

                        RightTab.Pages.Add(NewTab)

                        Try
                            RightTab.SelectedIndex = RightTab.Pages.Count - 1
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception
                        ' A container that fails to build shows the error, and the next tab is loaded.
                        MsgBox(ex.ToString)
                    End Try
                Catch ex As Exception

                End Try
            Next
            ' After every file is processed, the first tab is selected again.
            RightTab.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    Function GetLang(ByVal Key As String) As String
        GetLang = ""
        Try

            Dim s As String = Application.StartupPath & "\lang.ini"
            ' Returns the Key value from the frmMain section of lang.ini beside the executable,
            ' with an empty default. A failure returns the empty string set above.
            GetLang = ini2.INIRead(s, "frmMain", Key, "")
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Deletes every .lck file in Path. Each delete is tried separately, so one file that cannot be
    ''' removed does not stop the rest, and a missing folder is swallowed.
    ''' </summary>
    Private Sub ClearLocks(ByVal Path As String)
        Try
            Dim fl As DirectoryInfo = New DirectoryInfo(Path)
            Dim fis() As FileInfo
            Dim i As Integer

            fis = fl.GetFiles("*.lck")
            Try

                For i = 0 To UBound(fis)
                    Try
                        File.Delete(fis(i).FullName)

                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub

    Private Sub ReloadClientsMenu()
    End Sub

    Private Function rdp6() As Boolean

        Dim sp As String = Environment.OSVersion.ServicePack
        Dim Major As String = Environment.OSVersion.Version.Major

        ' InStr finds the digit anywhere in the service pack text, so "Service Pack 3" passes for
        ' major version 5.
        If Major = "5" And InStr(sp, "3") Then
            Return True
        End If

        ' 6.1 and later pass with no service pack; 6.0 passes with service pack 1 or 2.
        If Major = "6" And Environment.OSVersion.Version.Minor >= 1 Then
            Return True
        End If

        If Major = "6" And InStr(sp, "1") Then
            Return True
        End If

        If Major = "6" And InStr(sp, "2") Then
            Return True
        End If

        ' Major version 7 and above pass regardless of service pack.
        If CInt(Major) >= 7 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Opens a session to HostName in a new RightTab page held in tPage and connects at once; an
    ''' empty host name returns before anything is created.
    ''' </summary>
    Private Sub QuickRDP(ByVal HostName As String, ByVal PortNum As Integer)
        If HostName = "" Then
            Exit Sub
        End If

        Dim ServerName As String
        Dim ServerPort As String

        ServerName = HostName
        ServerPort = PortNum

        tPage = New PureComponents.EntrySet.Controls.TabPage
        Dim MyTsClient As New AxMSTSCLib.AxMsRdpClient6NotSafeForScripting
        tPage.Controls.Add(MyTsClient)
        RightTab.Pages.Add(tPage)
        PS.Flush()

        Dim res As Integer

        res = Val(PS.RDP_Resolution)
        ' RDP_Resolution selects the desktop size: 0 is 640x480, 1 is 800x600, 2 is 1024x768 and 3
        ' is 1280x1024. Any other value leaves the control's default size.
        Select Case res

            Case 0
                MyTsClient.DesktopWidth = 640
                MyTsClient.DesktopHeight = 480
            Case 1
                MyTsClient.DesktopWidth = 800
                MyTsClient.DesktopHeight = 600
            Case 2
                MyTsClient.DesktopWidth = 1024
                MyTsClient.DesktopHeight = 768
            Case 3
                MyTsClient.DesktopWidth = 1280
                MyTsClient.DesktopHeight = 1024
        End Select
        ' All advanced settings share one Try, so the first setting that throws skips the
        ' remaining ones.
        Try
            MyTsClient.AdvancedSettings4.DisplayConnectionBar = True
            MyTsClient.AdvancedSettings2.SmartSizing = False
            MyTsClient.AdvancedSettings2.RedirectPorts = CBool(PS.RDP_RedirectPorts)
            MyTsClient.AdvancedSettings2.RedirectPrinters = CBool(PS.RDP_RedirectPrinters)
            MyTsClient.AdvancedSettings2.RedirectDrives = CBool(PS.RDP_RedirectDrives)
            MyTsClient.AdvancedSettings2.EnableAutoReconnect = PS.RDP_Reconnect
            MyTsClient.AdvancedSettings2.MaxReconnectAttempts = PS.RDP_MaxAttempts
        Catch ex As Exception

        End Try

        Try
            Dim g As New clsGeneral

            If Not PS.RDP_Login = "" Then
                MyTsClient.UserName = PS.RDP_Login
            End If

            ' The stored password is passed to Decrypt with the login name as the second argument,
            ' and it is used only when both are non-empty.
            If Not PS.RDP_Password = "" And Not PS.RDP_Login = "" Then
                MyTsClient.AdvancedSettings.ClearTextPassword = Decrypt(PS.RDP_Password, PS.RDP_Login)

            End If
        Catch ex As Exception

        End Try
        MyTsClient.Dock = DockStyle.Fill
        MyTsClient.Server = ServerName
        ' ServerPort holds the integer PortNum as text, so it is never empty and the port is
        ' always set before Connect.
        If ServerPort <> "" Then
            MyTsClient.AdvancedSettings2.RDPPort = CInt(ServerPort)
        End If

        MyTsClient.Connect()

        Dim w As String = PS.RDP_FullScreen
        Try
        Catch ex As Exception

        End Try

        tPage.Visible = True
        ' The tab is captioned with the upper-cased host name and selected as the last page.
        tPage.Text = UCase(ServerName)
        RightTab.SelectedIndex = RightTab.Pages.Count - 1

    End Sub

    ''' <summary>
    ''' Passes a line such as "OS Major = 6.1 SP Service Pack 1" to DW. It returns True for version
    ''' 5 with "Service Pack 3", version 6 with "Service Pack 1" or "Service Pack 2", version 6 with
    ''' minor 1 or above, or any major version above 6. Unlike rdp6, it compares the whole service
    ''' pack text exactly.
    ''' </summary>
    Private Function SP() As Boolean
        SP = False
        Dim s(5) As String

        s(0) = "OS Major = "
        s(1) = Environment.OSVersion.Version.Major
        s(2) = "."
        s(3) = Environment.OSVersion.Version.Minor

        s(4) = " SP "
        s(5) = Environment.OSVersion.ServicePack

        DW(String.Concat(s))

        If Environment.OSVersion.Version.Major = 5 And Environment.OSVersion.ServicePack = "Service Pack 3" Then
            SP = True

        End If
        If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.ServicePack = "Service Pack 1" Then
            SP = True

        End If
        If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.ServicePack = "Service Pack 2" Then
            SP = True

        End If

        If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor = "1" Then
            SP = True

        End If
        If Environment.OSVersion.Version.Major > 6 Then
            SP = True

        End If

        If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor > 0 Then
            SP = True

        End If
    End Function


End Class
