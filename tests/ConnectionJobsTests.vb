Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports EldaRix
Imports RDPNew
Imports Xunit

''' <summary>
''' Connections (J53–J66), through the main window's triggers. The VNC viewer is started
''' through a .cmd script, which Mono cannot run: these tests read the viewer's config file and the
''' script's launch line as the connection writes them (the script's path is made a pipe, so the
''' connection waits until both are read). Programs the code starts are read from the stand-ins'
''' commands.log (the viewer started directly is pointed at a recording stand-in).
''' </summary>
Public Class ConnectionJobsTests

    Private Shared ReadOnly RecordingBin As String = MakeRecordingBin()

    ''' <summary>A folder with the recording stand-in (stubs/bin/winprog, found on PATH) as vncviewer.exe.</summary>
    Private Shared Function MakeRecordingBin() As String
        Dim paths = Environment.GetEnvironmentVariable("PATH").Split(":"c)
        Dim winprog = paths.Select(Function(d) Path.Combine(d, "winprog")).First(Function(f) File.Exists(f))
        Dim dir = Path.Combine(Path.GetTempPath(), "eldarix-rec-" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Directory.CreateDirectory(dir)
        Process.Start("ln", "-s " & winprog & " " & Path.Combine(dir, "vncviewer.exe")).WaitForExit()
        Return dir
    End Function

    Private Shared Function NewGroup() As String
        Dim g As String = "Conn " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Ui(Sub() GroupSettings.AddGroup(g))
        Return g
    End Function

    ''' <summary>Runs trigger on the UI thread and waits for a new commands.log line that contains text.</summary>
    Private Shared Function Logged(ByVal text As String, ByVal trigger As Action) As String
        Return Harness.Logged(System.Text.RegularExpressions.Regex.Escape(text), trigger)
    End Function

    ''' <summary>
    ''' Runs trigger (a VNC connect) with the launch script &lt;UserAppDataPath&gt;\&lt;scriptName&gt;.cmd as a
    ''' pipe and returns {config file text or "", script text}. The connection removes both afterwards.
    ''' </summary>
    Private Shared Function CaptureViewerLaunch(ByVal scriptName As String, ByVal configName As String, ByVal trigger As Action) As String()
        Dim dir As String = Ui(Function() Application.UserAppDataPath)
        Directory.CreateDirectory(dir)
        Dim pipe As String = Path.Combine(dir, scriptName & ".cmd")
        File.Delete(pipe)
        Process.Start("mkfifo", """" & pipe & """").WaitForExit()
        Ui(trigger)
        Dim config As String = ""
        If configName <> "" AndAlso File.Exists(Path.Combine(dir, configName)) Then config = File.ReadAllText(Path.Combine(dir, configName))
        Dim reader = Threading.Tasks.Task.Run(Function()
                                                  Using r As New StreamReader(New FileStream(pipe, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                                                      Return r.ReadToEnd()
                                                  End Using
                                              End Function)
        If Not reader.Wait(20000) Then
            Call New FileStream(pipe, FileMode.Open, FileAccess.Write, FileShare.ReadWrite).Close()
            File.Delete(pipe)
            Throw New TimeoutException("The viewer was not launched")
        End If
        WaitFor(Function() Not File.Exists(pipe))
        Return {config, reader.Result}
    End Function

    ''' <summary>The key=value lines of one [section] of an INI text.</summary>
    Private Shared Function Section(ByVal ini As String, ByVal name As String) As String()
        Dim lines = ini.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Return lines.SkipWhile(Function(l) l <> "[" & name & "]").Skip(1).TakeWhile(Function(l) Not l.StartsWith("[")).ToArray()
    End Function

    ''' <summary>The last line of a script, runs of spaces read as one.</summary>
    Private Shared Function LastLine(ByVal script As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(script.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(), " +", " ")
    End Function

    Private Shared Function Listen() As TcpListener
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Return l
    End Function

    Private Shared Function Port(ByVal l As TcpListener) As Integer
        Return CType(l.LocalEndpoint, IPEndPoint).Port
    End Function

    ''' <summary>The tab pages after the managed list whose first control is of type T.</summary>
    Private Shared Function SessionPages(Of T)() As List(Of PureComponents.EntrySet.Controls.TabPage)
        Return Ui(Function() MainForm.RightTab.Pages.Cast(Of PureComponents.EntrySet.Controls.TabPage)().Where(Function(p) p.Controls.Count > 0 AndAlso TypeOf p.Controls(0) Is T).ToList())
    End Function

    Private Shared Sub CloseSessionPages()
        For Each p In SessionPages(Of SelrolioRDP)().Concat(SessionPages(Of AxMSTSCLib.AxMsRdpClient6NotSafeForScripting)())
            Ui(Sub() p.Dispose())
        Next
        Ui(Sub() MainForm.RightTab.SelectedIndex = 0)
    End Sub

    Private Shared Function LogRows(ByVal host As String, ByVal group As String) As List(Of clsConnectionLogs.ConnectLog)
        Return Ui(Function() New clsConnectionLogs().GetLogs(host, group))
    End Function

    ' ---------------------------------------------------------------- one test per job

    ''' <summary>J53: double-clicking a computer with no action set connects with the VNC viewer.</summary>
    <Fact>
    Public Sub J53_DoubleClick_ConnectsWithVncAndStampsLastAccess()
        Dim g = NewGroup(), pc = Unique("dc53")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.53")
               gComputer.UseIP(pc, g) = True
           End Sub)
        ShowAndSelect(g, pc)
        Dim r = CaptureViewerLaunch("127.0.0.53", "127.0.0.53.tmp",
                                    Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(MainForm.lstClients, {EventArgs.Empty}))
        Assert.Contains("host=127.0.0.53", Section(r(0), "connection"))
        Assert.Contains(" /config """ & Ui(Function() Application.UserAppDataPath) & "\127.0.0.53.tmp""", LastLine(r(1)))
        Assert.NotEqual("", Ui(Function() gComputer.LastAccess(pc, g)))
    End Sub

    ''' <summary>J54: the VNC menu writes the viewer's config (host, port, VNC password) and its launch line.</summary>
    <Fact>
    Public Sub J54_VncMenu_WritesViewerConfigAndLaunchLine()
        Dim g = NewGroup(), pc = Unique("vnc54")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.54")
               gComputer.UseIP(pc, g) = True
               gComputer.PortNum(pc, g) = "5954"
               gComputer.Password(pc, g) = Encrypt("pw54", "vncscan")
           End Sub)
        ShowAndSelect(g, pc)
        Dim r = CaptureViewerLaunch("127.0.0.54", "127.0.0.54.tmp", Sub() MainForm.VNCToolStripMenuItem.PerformClick())
        Dim connection = Section(r(0), "connection")
        Assert.Contains("host=127.0.0.54", connection)
        Assert.Contains("port=5954", connection)
        Assert.Contains("Password=" & strEncPass("pw54", False), connection)
        Assert.Contains("nostatus=1", Section(r(0), "options"))
        Dim dir As String = Ui(Function() Application.UserAppDataPath)
        ' The program-wide switches, if any, follow.
        Assert.StartsWith("""" & Ui(Function() VNCPath) & """ /config """ & dir & "\127.0.0.54.tmp""", LastLine(r(1)))
    End Sub

    ''' <summary>J55: the thumbnail view asks the viewer for the thumbnail scale, view-only.</summary>
    <Fact>
    Public Sub J55_ThumbnailMenu_WritesScaledViewOnlyConfig()
        Dim g = NewGroup(), pc = Unique("th55")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.55")
               gComputer.UseIP(pc, g) = True
           End Sub)
        ShowAndSelect(g, pc)
        Dim r = CaptureViewerLaunch("127.0.0.55", "127.0.0.55.tmp", Sub() MainForm.Clients3_3.PerformClick())
        Dim options = Section(r(0), "options")
        Assert.Contains("ServerScale=" & Ui(Function() Right(PS.ThumbnailSize, 1)), options)
        Assert.Contains("viewonly=1", options)
    End Sub

    ''' <summary>J56: the desktop shortcut is a viewer config named after the computer, with the chosen scale.</summary>
    <Fact>
    Public Sub J56_DesktopShortcut_WritesConfigOnDesktop()
        Dim g = NewGroup(), pc = Unique("sc56")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.56")
               gComputer.UseIP(pc, g) = True
               gComputer.Password(pc, g) = Encrypt("pw56", "vncscan")
           End Sub)
        ShowAndSelect(g, pc)
        Dim iniFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), pc & ".boz")
        Try
            Ui(Sub()
                   MainForm.mnu12.PerformClick()
                   MainForm.Clients3_4.PerformClick()
               End Sub)
            Dim ini As String = File.ReadAllText(iniFile)
            Assert.Contains("host=127.0.0.56", Section(ini, "connection"))
            Assert.Contains("Password=" & strEncPass("pw56", False), Section(ini, "connection"))
            Assert.Contains("ServerScale=2", Section(ini, "options"))
        Finally
            Ui(Sub() MainForm.mnu11.PerformClick())
        End Try
    End Sub

    ''' <summary>J57: Tools starts the viewer, and the listen modes start it with -listen.</summary>
    <Fact>
    Public Sub J57_ToolsMenu_StartsViewerAndListenMode()
        Dim saved As String() = Ui(Function() New String() {VNCPath, PS.VNCPath})
        Dim viewer As String = Path.Combine(RecordingBin, "vncviewer.exe")
        Try
            Ui(Sub()
                   VNCPath = viewer
                   PS.VNCPath = viewer
               End Sub)
            Assert.Equal("vncviewer.exe", Logged("vncviewer.exe", Sub() MainForm.Tools6.PerformClick()))
            Assert.Equal("vncviewer.exe -listen", Logged("vncviewer.exe -listen", Sub() MainForm.Tools7.PerformClick()))
            Assert.EndsWith("msrc4plugin_noreg.dsm", Logged("vncviewer.exe -listen -dsmplugin", Sub() MainForm.Tools8.PerformClick()))
        Finally
            Ui(Sub()
                   VNCPath = saved(0)
                   PS.VNCPath = saved(1)
               End Sub)
        End Try
    End Sub

    ''' <summary>J58: Remote Desktop opens a tab whose panel connects to the group's RDP port (console session); J65: it is logged.</summary>
    <Fact>
    Public Sub J58_RemoteDesktopMenu_OpensConnectedTabAndLogsIt()
        Dim listener = Listen()
        Dim g = NewGroup()
        Try
            Ui(Sub()
                   gComputer.AddNewComputer("localhost", g, "127.0.0.1")
                   GroupSettings.TS_Override(g) = True
                   GroupSettings.RDPPort(g) = CStr(Port(listener))
                   GroupSettings.RDP_Console(g) = "True"
               End Sub)
            ShowAndSelect(g, "localhost")
            Ui(Sub() MainForm.Clients3_5.PerformClick())
            Dim page = SessionPages(Of SelrolioRDP)().Single()
            Assert.Equal("LOCALHOST", Ui(Function() page.Text))
            Assert.Equal(1S, Ui(Function() CType(page.Controls(0), SelrolioRDP).RDP.Connected))
            Assert.True(Ui(Function() CType(page.Controls(0), SelrolioRDP).RDP.AdvancedSettings5.ConnectToAdministerServer))
            Assert.True(listener.Pending())
            Dim row = LogRows("localhost", g).Single()
            Assert.Equal(1, row.ConnectType)
            Assert.Equal(1, row.DisconnectTime.Year)
            ' The panel's button ends the session; its end is logged.
            Ui(Sub() CType(page.Controls(0), SelrolioRDP).cmdReconnect.PerformClick())
            Assert.True(LogRows("localhost", g).Single().DisconnectTime.Year > 1)
            ' J60: the tab menu's Full Screen reaches the panel's RDP control; its close button closes the tab.
            Ui(Sub() MainForm.Tabs1.PerformClick())
            Assert.True(Ui(Function() CType(page.Controls(0), SelrolioRDP).RDP.FullScreen))
            Ui(Sub() CType(page.Controls(0), SelrolioRDP).cmdClose.PerformClick())
            Assert.Empty(SessionPages(Of SelrolioRDP)())
        Finally
            listener.Stop()
            CloseSessionPages()
        End Try
    End Sub

    ''' <summary>J59: with "Open sessions in tabs" ticked in the options, Quick RDP asks for host and port, opens a
    ''' connected tab and keeps the host.</summary>
    <Fact>
    Public Sub J59_QuickRdp_OpensConnectedTabAndRemembersHost()
        Dim listener = Listen()
        Try
            Dim page = OpenQuickRdp(listener)
            Assert.Equal(1S, Ui(Function() CType(page.Controls(0), AxMSTSCLib.AxMsRdpClient6NotSafeForScripting).Connected))
            Assert.Equal("127.0.0.1", Ui(Function() page.Text))
            Assert.True(listener.Pending())
            Assert.Contains("127.0.0.1", File.ReadAllLines(Ui(Function() PS.DataPath) & "/qConnect.dat"))
        Finally
            listener.Stop()
            CloseSessionPages()
        End Try
    End Sub

    Private Shared Function OpenQuickRdp(ByVal listener As TcpListener) As PureComponents.EntrySet.Controls.TabPage
        Dim saved As Boolean = Ui(Function() PS.TabbedRDP)
        FormHandler = Function(f)
                          Dim d = TryCast(f, dlgQuickRDP)
                          If d Is Nothing Then Return False
                          d.cmbQuickConnect.Text = "127.0.0.1"
                          d.TextBox1.Text = CStr(Port(listener))
                          d.OK_Button.PerformClick()
                          Return True
                      End Function
        Try
            ' "Open sessions in tabs" ticked in the options.
            Ui(Sub()
                   PS.TabbedRDP = False
                   MainForm.Tools9.PerformClick()
               End Sub)
            Dim opts As frmOptions = OpenForms(Of frmOptions)().Last(Function(f) f.Visible)
            WaitFor(Function() opts.cmdApply.Enabled)
            Ui(Sub()
                   opts.chkRDPTab.Checked = True
                   opts.cmdOK.PerformClick()
               End Sub)
            UiPost(Sub() MainForm.btnRDP.PerformClick())
            WaitFor(Function() SessionPages(Of AxMSTSCLib.AxMsRdpClient6NotSafeForScripting)().Count = 1)
        Finally
            FormHandler = Nothing
            Ui(Sub() PS.TabbedRDP = saved)
        End Try
        Return SessionPages(Of AxMSTSCLib.AxMsRdpClient6NotSafeForScripting)().Single()
    End Function

    ''' <summary>J60: the tab menu of an RDP tab goes full screen, reconnects and closes the tab.</summary>
    <Fact>
    Public Sub J60_TabMenu_FullScreenReconnectClose()
        Dim listener = Listen()
        Try
            Dim page = OpenQuickRdp(listener)
            Dim rdp = CType(page.Controls(0), AxMSTSCLib.AxMsRdpClient6NotSafeForScripting)
            listener.AcceptTcpClient().Close()
            Ui(Sub() MainForm.Tabs1.PerformClick())
            Assert.True(Ui(Function() rdp.FullScreen))
            Ui(Sub() MainForm.Tabs2.PerformClick())
            Assert.True(listener.Pending())
            Ui(Sub() MainForm.Tabs3.PerformClick())
            Assert.Empty(SessionPages(Of AxMSTSCLib.AxMsRdpClient6NotSafeForScripting)())
            Assert.Equal(0, Ui(Function() MainForm.RightTab.SelectedIndex))
        Finally
            listener.Stop()
            CloseSessionPages()
        End Try
    End Sub

    ''' <summary>J61: SSH and Telnet start PuTTY beside the program for a computer known only by name.</summary>
    <Fact>
    Public Sub J61_SshAndTelnet_StartPutty()
        Dim g = NewGroup(), pc = Unique("ssh61")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g)
               gComputer.IPAddress(pc, g) = ""
           End Sub)
        ShowAndSelect(g, pc)
        Assert.Equal("putty.exe " & pc, Logged("putty.exe " & pc, Sub() MainForm.SSHToolStripMenuItem1.PerformClick()))
        Assert.Equal("putty.exe " & pc & " -telnet", Logged(pc & " -telnet", Sub() MainForm.Clients3_6.PerformClick()))
    End Sub

    Private Shared Function DefaultConnectButton() As Button
        Return MainForm.ItemPanel2.Controls.OfType(Of Button)().Single(Function(b) b.Tag Is MainForm.cmdDefaultConnect)
    End Function

    ''' <summary>J63: PowerShell opens a remote session that stays open, to a computer known only by name.</summary>
    <Fact>
    Public Sub J63_PowerShell_StartsRemoteSession()
        Dim g = NewGroup(), pc = Unique("ps63")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g)
               gComputer.IPAddress(pc, g) = ""
           End Sub)
        ShowAndSelect(g, pc)
        Assert.Equal("powershell.exe -NoExit -Command enter-pssession " & pc, Logged("enter-pssession " & pc, Sub() MainForm.cmdPowerShell.PerformClick()))
    End Sub

    ''' <summary>J64: a new thumbnail tab holds the computers, is saved as tm_&lt;name&gt;.ini, takes more and can be closed for good.</summary>
    <Fact>
    Public Sub J64_ThumbnailTab_NewAddCloseDiscard()
        Dim g = NewGroup(), pc1 = Unique("tn64a"), pc2 = Unique("tn64b"), tabName = Unique("Tab")
        Ui(Sub()
               gComputer.AddNewComputer(pc1, g)
               gComputer.IPAddress(pc1, g) = ""
               gComputer.AddNewComputer(pc2, g, "127.0.0.64")
           End Sub)
        Dim iniFile As String = Path.Combine(Ui(Function() Application.StartupPath), "tm_" & tabName & ".ini")
        ShowAndSelect(g, pc1)
        FormHandler = Function(f)
                          Dim d = TryCast(f, dlgGetTabName)
                          If d Is Nothing Then Return False
                          d.txtTabName.Text = tabName
                          d.OK_Button.PerformClick()
                          Return True
                      End Function
        Try
            UiPost(Sub() MainForm.AddToANewTabToolStripMenuItem.PerformClick())
            WaitFor(Function() SessionPages(Of clsThumbNail.ThumbnailContainer)().Any(Function(p) p.Text = tabName))
        Finally
            FormHandler = Nothing
        End Try
        Assert.Contains("Address=" & pc1, File.ReadAllLines(iniFile))
        Dim addToTab = Sub() Ui(Sub()
                                    MainForm.ThumbnailsToolStripMenuItem.ShowDropDown()
                                    MainForm.mnuExistingTab.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = tabName).PerformClick()
                                    MainForm.ThumbnailsToolStripMenuItem.HideDropDown()
                                End Sub)
        ShowAndSelect(g, pc2)
        addToTab()
        Assert.Contains("HostName=" & pc2, File.ReadAllLines(iniFile))
        ' With no computer selected the tab is shown and nothing is added.
        Dim lines As String() = File.ReadAllLines(iniFile)
        ShowAndSelect(g)
        addToTab()
        Assert.Equal(lines, File.ReadAllLines(iniFile))
        Dim page = SessionPages(Of clsThumbNail.ThumbnailContainer)().Single(Function(p) p.Text = tabName)
        Answers.Enqueue("No")
        UiPost(Sub()
                   MainForm.RightTab.SelectedTab = page
                   Dim tile = page.Controls(0).Controls(0).Controls(0)
                   tile.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Close tab").PerformClick()
               End Sub)
        WaitFor(Function() page.IsDisposed)
        Assert.False(File.Exists(iniFile))
    End Sub

    ''' <summary>J65: a VNC session is logged and shown, with its end, on the computer's Connection log tab and printed.</summary>
    <Fact>
    Public Sub J65_VncSession_LoggedShownAndPrinted()
        Dim g = NewGroup(), pc = Unique("log65")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.65")
               gComputer.UseIP(pc, g) = True
           End Sub)
        ShowAndSelect(g, pc)
        CaptureViewerLaunch("127.0.0.65", "", Sub() MainForm.VNCToolStripMenuItem.PerformClick())
        WaitFor(Function() New clsConnectionLogs().GetLogs(pc, g).Any(Function(l) l.DisconnectTime.Year > 1))
        ' The session's end also stops the once-a-minute update of its end time.
        Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim status = GetType(frmMain).GetField("_ConnectStatusOld", Hidden).GetValue(MainForm)
        Assert.False(CType(status.GetType().GetField("_ConnectionStatusTimer", Hidden).GetValue(status), Timers.Timer).Enabled)
        Ui(Sub() MainForm.Clients13.PerformClick())
        WaitFor(Function() OpenForms(Of frmComputerProperties)().Any(Function(f) f.lstLog.Items.Count > 0))
        Dim props = OpenForms(Of frmComputerProperties)().Single()
        Try
            Assert.Equal(1, Ui(Function() props.lstLog.Items.Count))
            Assert.NotEqual("", Ui(Function() props.lstLog.Items(0).SubItems(1).Text))
            Logged("notepad.exe", Sub()
                                      props.TabControlEX1.SelectedTab = props.tbLog
                                      props.cmdPrintConnectionLogs.PerformClick()
                                  End Sub)
            Dim report = File.ReadAllText(Ui(Function() Application.StartupPath) & "/report.txt")
            Assert.Contains("Connection Logs for: " & pc, report)
            Assert.Contains("Connect Type:  VNC", report)
        Finally
            Ui(Sub() props.Close())
        End Try
    End Sub

    ''' <summary>J66: the default connect action set for a computer is stored and used when it is connected.</summary>
    <Fact>
    Public Sub J66_DefaultConnectAction_StoredAndUsed()
        Dim g = NewGroup(), pc = Unique("ca66")
        Ui(Sub() gComputer.AddNewComputer(pc, g, "127.0.0.66"))
        ShowAndSelect(g, pc)
        Ui(Sub() MainForm.DefaultConnectActiomToolStripMenuItem.PerformClick())
        Dim dlg = OpenForms(Of frmConnectAction)().Single()
        Assert.Equal({pc}, Ui(Function() dlg.lstComputers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Ui(Sub()
               dlg.cmbLaunchAction.SelectedItem = "SSH (Putty)"
               dlg.cmdSet.PerformClick()
           End Sub)
        Assert.True(Ui(Function() gComputer.OverrideAction(pc, g)))
        Assert.Equal("SSH (Putty)", Ui(Function() gComputer.ConnectAction(pc, g)))
        Assert.Equal("putty.exe " & pc, Logged("putty.exe " & pc, Sub() DefaultConnectButton().PerformClick()))
    End Sub

    ' ---------------------------------------------------------------- rules and error paths

    ''' <summary>J53: a computer's own action wins over its group's; without one the group's action is used.</summary>
    <Fact>
    Public Sub J53_ComputerActionOverridesGroupAction()
        Dim g = NewGroup(), pcGroup = Unique("grp53"), pcOwn = Unique("own53")
        Ui(Sub()
               GroupSettings.ConnectAction(g) = "Telnet (Putty)"
               gComputer.AddNewComputer(pcGroup, g)
               gComputer.AddNewComputer(pcOwn, g)
               gComputer.OverrideAction(pcOwn, g) = True
               gComputer.ConnectAction(pcOwn, g) = "SSH (Putty)"
           End Sub)
        ShowAndSelect(g, pcGroup)
        Assert.Equal("putty.exe " & pcGroup & " -telnet", Logged(pcGroup, Sub() DefaultConnectButton().PerformClick()))
        ShowAndSelect(g, pcOwn)
        Assert.Equal("putty.exe " & pcOwn, Logged(pcOwn, Sub() DefaultConnectButton().PerformClick()))
    End Sub

    ''' <summary>J54: without a computer password the group's password, switches and proxy reach the viewer config.</summary>
    <Fact>
    Public Sub J54_GroupPasswordSwitchesAndProxy_ReachViewerConfig()
        Dim g = NewGroup(), pc = Unique("grp54")
        Ui(Sub()
               GroupSettings.Password(g) = Encrypt("grouppw", "vncscan")
               GroupSettings.Switches(g) = "/scale 3 /256colors"
               GroupSettings.ProxyHost(g) = "127.0.0.1"
               GroupSettings.ProxyPort(g) = "5999"
               gComputer.AddNewComputer(pc, g, "127.0.0.73")
               gComputer.UseIP(pc, g) = True
           End Sub)
        ShowAndSelect(g, pc)
        Dim r = CaptureViewerLaunch("127.0.0.73", "127.0.0.73.tmp", Sub() MainForm.VNCToolStripMenuItem.PerformClick())
        Dim connection = Section(r(0), "connection"), options = Section(r(0), "options")
        Assert.Contains("Password=" & strEncPass("grouppw", False), connection)
        Assert.Contains("proxyhost=127.0.0.1", connection)
        Assert.Contains("proxyport=5999", connection)
        Assert.Contains("UseProxy=1", options)
        Assert.Contains("scale_den=3", options)
        Assert.Contains("8bit=1", options)
    End Sub

    ''' <summary>J54: with a Windows (MS) logon the viewer gets host:port and the credentials on its command line;
    ''' with no viewer found the launch script is still written.</summary>
    <Fact>
    Public Sub J54_WindowsLogon_PassesCredentialsOnCommandLine()
        Dim g = NewGroup(), pc = Unique("ms54")
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.74")
               gComputer.UseIP(pc, g) = True
               gComputer.UseWindowsLogon(pc, g) = True
               gComputer.msLoginName(pc, g) = "DOM\admin"
               gComputer.msLoginPassword(pc, g) = Encrypt("winpw", "DOM\admin")
           End Sub)
        ShowAndSelect(g, pc)
        Dim r = CaptureViewerLaunch("127.0.0.74", "", Sub() MainForm.VNCToolStripMenuItem.PerformClick())
        Assert.StartsWith("""" & Ui(Function() VNCPath) & """ 127.0.0.74:5900 /user DOM\admin /password winpw", LastLine(r(1)))
        Assert.Single(LogRows(pc, g))
        ' With no viewer found anywhere the script is still written, with no viewer folder to change to.
        Dim viewer As String = Ui(Function() VNCPath)
        Try
            Ui(Sub() VNCPath = "")
            r = CaptureViewerLaunch("127.0.0.74", "", Sub() MainForm.VNCToolStripMenuItem.PerformClick())
            Assert.StartsWith(""""" 127.0.0.74:5900", LastLine(r(1)))
        Finally
            Ui(Sub() VNCPath = viewer)
        End Try
    End Sub

    ''' <summary>J54: a computer that does not answer is not connected when the user says No.</summary>
    <Fact>
    Public Sub J54_NoAnswer_UserDeclines_NothingLaunched()
        Dim g = NewGroup(), pc = Unique("nx54")
        Ui(Sub() gComputer.AddNewComputer(pc, g))
        ShowAndSelect(g, pc)
        Messages.Clear()
        Answers.Enqueue("No")
        Ui(Sub() MainForm.VNCToolStripMenuItem.PerformClick())
        Assert.Contains(Messages, Function(m) m.Contains("Can not ping") AndAlso m.Contains(pc))
        Assert.Empty(LogRows(pc, g))
    End Sub

    ''' <summary>J58: with several computers selected each tab gets its own computer's RDP settings.</summary>
    <Fact>
    Public Sub J58_SeveralComputers_EachTabUsesItsOwnSettings()
        Dim l1 = Listen(), l2 = Listen()
        Dim g = NewGroup()
        Try
            Ui(Sub()
                   For Each h In {Tuple.Create("localhost", l1), Tuple.Create("127.0.0.1", l2)}
                       gComputer.AddNewComputer(h.Item1, g, "127.0.0.1")
                       gComputer.TS_Override(h.Item1, g) = True
                       gComputer.TS_Resolution(h.Item1, g) = "0"
                       gComputer.RDPPort(h.Item1, g) = CStr(Port(h.Item2))
                   Next
               End Sub)
            ShowAndSelect(g, "localhost", "127.0.0.1")
            Ui(Sub() MainForm.cmdRDP.PerformClick())
            Dim ports = Ui(Function() SessionPages(Of SelrolioRDP)().ToDictionary(Function(p) p.Name, Function(p) CType(p.Controls(0), SelrolioRDP).RDP.AdvancedSettings2.RDPPort))
            Assert.Equal(Port(l1), ports("localhost"))
            Assert.Equal(Port(l2), ports("127.0.0.1"))
            Assert.True(l1.Pending() And l2.Pending())
        Finally
            l1.Stop()
            l2.Stop()
            CloseSessionPages()
        End Try
    End Sub

End Class
