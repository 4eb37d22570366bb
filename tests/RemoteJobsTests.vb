Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports EldaRix
Imports Xunit

''' <summary>
''' Remote administration (J75–J97), through the main window's triggers. WMI and service control answer
''' for this machine (127.x.x.x); a computer's admin share \\host\c$ is the folder /host/c$ (MONO_IOMAP). Programs
''' the code starts are read from the stand-ins' commands.log; Mono hands an argument "\\host" of Process.Start to
''' the program as "\host". The remote registry and .cmd files can't be had here: those jobs are followed to what
''' they write.
''' </summary>
Public Class RemoteJobsTests
    Private Shared ReadOnly State As String = Environment.GetEnvironmentVariable("ELDARIX_STUBS_STATE")

    ''' <summary>A new group holding the computers (name = address) shown in the main window, all selected.</summary>
    Private Shared Function ShowGroup(ByVal prefix As String, ByVal ParamArray hosts As String()) As String
        Dim group As String = Unique(prefix)
        Ui(Sub()
               GroupSettings.AddGroup(group)
               For Each h As String In hosts
                   gComputer.AddNewComputer(h, group, h)
               Next
           End Sub)
        ShowAndSelect(group, hosts)
        Return group
    End Function

    Private Shared Iterator Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d As Control In Descendants(c)
                Yield d
            Next
        Next
    End Function

    ''' <summary>Clicks a task-pane button of the main window.</summary>
    Private Shared Sub Press(ByVal item As DevComponents.DotNetBar.ButtonItem)
        Ui(Sub() Descendants(MainForm).OfType(Of Button)().Single(Function(b) b.Tag Is item).PerformClick())
    End Sub

    ''' <summary>Presses the wizard's button with the given caption.</summary>
    Private Shared Sub Press(ByVal wizard As Control, ByVal caption As String, Optional ByVal times As Integer = 1)
        For i As Integer = 1 To times
            Ui(Sub() Descendants(wizard).OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick())
        Next
    End Sub

    ''' <summary>The admin share c$ of a stand-in host (a fresh folder /host/c$).</summary>
    Private Shared Function Share(ByVal host As String) As String
        If Directory.Exists("/" & host) Then Directory.Delete("/" & host, True)
        Return Directory.CreateDirectory("/" & host & "/c$").FullName
    End Function

    Private Shared Function ServiceState(ByVal name As String) As String
        Return File.ReadAllLines(Path.Combine(State, "services-localhost.txt")).Single(Function(l) l.StartsWith(name & "="))
    End Function

    Private Const BootIni As String = "[boot loader]" & vbCrLf & "timeout=30" & vbCrLf & "default=multi(0)disk(0)rdisk(0)partition(1)\WINDOWS" & vbCrLf &
        "[operating systems]" & vbCrLf & "multi(0)disk(0)rdisk(0)partition(1)\WINDOWS=""Windows XP"" /fastdetect" & vbCrLf

    ' ---------------------------------------------------------------- one test per job

    ''' <summary>J75: VNC Service › Stop and › Start change the service of the selected computer.</summary>
    <Fact>
    Public Sub J75_VncServiceMenu_StopsAndStartsTheService()
        ShowGroup("J75", "127.0.0.1")
        Ui(Sub() MainForm.Clients1_3_2.PerformClick())
        Assert.Equal("WinVNC=Stopped", ServiceState("WinVNC"))
        Ui(Sub() MainForm.Clients1_3_1.PerformClick())
        Assert.Equal("WinVNC=Running", ServiceState("WinVNC"))
    End Sub

    ''' <summary>J76: Restart VNC Service restarts the reachable computer and reports the one without service control.</summary>
    <Fact>
    Public Sub J76_RestartServices_RestartsOneAndReportsTheOther()
        Dim off As String = Unique("pc-off")
        ShowGroup("J76", "127.0.0.1", off)
        UiPost(Sub() MainForm.Groups4_1.PerformClick())
        WaitFor(Function() OpenForms(Of frmMassRestart)().Any(Function(f) f.lstLog.Items.Count > 0 AndAlso f.lstLog.Items(f.lstLog.Items.Count - 1).Text = "Done"), 30)
        Dim log As frmMassRestart = OpenForms(Of frmMassRestart)().Single()
        Dim lines As String() = Ui(Function() log.lstLog.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
        Ui(Sub() log.Close())
        Assert.Contains("Service stopped on 127.0.0.1", lines)
        Assert.Contains("Service started on 127.0.0.1", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("Could not start service.") AndAlso l.Contains("'" & off & "'"))
        Assert.Equal("WinVNC=Running", ServiceState("WinVNC"))
    End Sub

    ''' <summary>J77: Send Message writes one net send line per selected computer, the text escaped for the script.</summary>
    <Fact>
    Public Sub J77_SendMessage_WritesANetSendLinePerComputer()
        ShowGroup("J77", "127.0.0.1", "localhost")
        Ui(Sub() MainForm.Clients1_5.PerformClick())
        Ui(Sub()
               Dim f As frmNetSendMessage = OpenForms(Of frmNetSendMessage)().Single()
               f.txtmessage.Text = "Back at 5 & done"
               f.cmdSend.PerformClick()
           End Sub)
        Dim lines = File.ReadAllLines(Path.Combine(Ui(Function() Application.StartupPath), "send.bat")).Where(Function(l) l <> "").OrderBy(Function(l) l)
        Assert.Equal({"Net send 127.0.0.1 Back at 5 ^& done", "Net send localhost Back at 5 ^& done"}, lines)
    End Sub

    ''' <summary>J78: Send E-mail mails the computers' contacts through the mail server of the options.</summary>
    <Fact>
    Public Sub J78_SendEmail_ReachesTheContact()
        Dim address As String = Unique("contact") & "@eldarix.test"
        Dim group As String = ShowGroup("J78", "127.0.0.1")
        Dim saved As String() = Ui(Function() {PS.SMTPServer, PS.SMTPPort, PS.FromAddress})
        Try
            Ui(Sub()
                   PS.SMTPServer = "127.0.0.1"
                   PS.SMTPPort = "2525"
                   PS.FromAddress = "admin@eldarix.test"
                   gComputer.EmailAddress("127.0.0.1", group) = address
                   MainForm.Clients1_6.PerformClick()
               End Sub)
            Dim mail As frmEmail = OpenForms(Of frmEmail)().Single()
            Ui(Sub()
                   Assert.Equal(address & ";", mail.txtTo.Text)
                   mail.txtSubject.Text = "Disk check"
                   mail.txtBody.Text = "Tonight at 8."
                   mail.cmdSend.PerformClick()
               End Sub)
            Assert.Equal("Sent to 1 recipient(s).", Ui(Function() mail.lblStatus.Text))
            Ui(Sub() mail.Close())
        Finally
            Ui(Sub()
                   PS.SMTPServer = saved(0)
                   PS.SMTPPort = saved(1)
                   PS.FromAddress = saved(2)
               End Sub)
        End Try
        Dim text As String = Directory.GetFiles(Path.Combine(State, "smtp", "mail", "new")).Select(Function(f) File.ReadAllText(f)).Single(Function(m) m.Contains("X-RcptTo: " & address))
        Assert.Contains("Subject: Disk check", text)
        Assert.Contains("Tonight at 8.", text)
    End Sub

    ''' <summary>J79: the task pane's Processes button lists this machine's processes; Kill ends every selected one.</summary>
    <Fact>
    Public Sub J79_TaskPaneProcesses_KillsEverySelectedProcess()
        Dim sleepers = Enumerable.Range(1, 2).Select(Function(i) Process.Start(New ProcessStartInfo("sleep", "300") With {.UseShellExecute = False})).ToList()
        Try
            ShowGroup("J79", "127.0.0.1")
            Press(MainForm.cmdStartupItems)
            Dim procs As frmProcesses = OpenForms(Of frmProcesses)().Single()
            Dim pids = sleepers.Select(Function(p) p.Id.ToString()).ToList()
            WaitFor(Function() procs.lstProc.Items.Cast(Of ListViewItem)().Count(Function(i) pids.Contains(i.SubItems(1).Text)) = 2)
            Ui(Sub()
                   For Each row As ListViewItem In procs.lstProc.Items
                       row.Selected = pids.Contains(row.SubItems(1).Text)
                   Next
                   procs.KillToolStripMenuItem.PerformClick()
               End Sub)
            Assert.True(sleepers.All(Function(p) p.WaitForExit(10000)))
            Ui(Sub() procs.Close())
        Finally
            sleepers.Where(Function(p) Not p.HasExited).ToList().ForEach(Sub(p) p.Kill())
        End Try
    End Sub

    ''' <summary>J80: Installed Software lists this machine's packages with their versions and exports the list.</summary>
    <Fact>
    Public Sub J80_InstalledSoftware_ListsAndExportsThePackages()
        Dim psi As New ProcessStartInfo("dpkg-query", "-W -f=${Version} mono-runtime") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim expected As String = "mono-runtime " & Process.Start(psi).StandardOutput.ReadToEnd().Trim()
        ShowGroup("J80", "127.0.0.1")
        Ui(Sub() MainForm.Clients2_4.PerformClick())
        Dim programs As frmRemotePrograms = OpenForms(Of frmRemotePrograms)().Single()
        WaitFor(Function() programs.lstPrograms.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = expected), 120)
        Dim file As String = Path.Combine(Path.GetTempPath(), Unique("software") & ".txt")
        FormHandler = FileDialogAnswer(file)
        Try
            UiPost(Sub() programs.cmdExport.PerformClick())
            WaitFor(Function() IO.File.Exists(file) AndAlso IO.File.ReadAllLines(file).Length = programs.lstPrograms.Items.Count)
        Finally
            FormHandler = Nothing
        End Try
        Assert.Contains(expected, IO.File.ReadAllLines(file))
        IO.File.Delete(file)
        ' A later export whose dialog is cancelled writes nothing.
        FormHandler = FileDialogCancel()
        Try
            Ui(Sub() programs.cmdExport.PerformClick())
        Finally
            FormHandler = Nothing
        End Try
        Assert.False(IO.File.Exists(file))
        Ui(Sub() programs.Close())
    End Sub

    ''' <summary>J81: the startup items editor asks the computer's remote registry, and says when it can't be reached.</summary>
    <Fact>
    Public Sub J81_StartupItems_SaysTheRemoteRegistryIsUnreachable()
        ShowGroup("J81", "127.0.0.1")
        Dim before As Integer = Messages.Count
        Press(MainForm.cmdEditStartupItemps)
        WaitFor(Function() Messages.Skip(before).Any(Function(m) m.Contains("I could not connect to the remote registry service on 127.0.0.1")))
        Dim editor As frmRemoteStartups = OpenForms(Of frmRemoteStartups)().Single()
        Assert.Equal(0, Ui(Function() editor.lstItems.Items.Count))
        Ui(Sub() editor.Close())
    End Sub

    ''' <summary>J82: Computer Management starts the console for the selected computer (the system folder is "" on Mono).</summary>
    <Fact>
    Public Sub J82_ComputerManagement_StartsTheConsoleForTheComputer()
        ShowGroup("J82", "127.0.0.1")
        File.WriteAllText("/compmgmt.msc", "")
        Try
            Assert.Equal("mmc.exe compmgmt.msc /s /computer=127.0.0.1", Logged("^mmc", Sub() MainForm.Clients9.PerformClick()))
        Finally
            File.Delete("/compmgmt.msc")
        End Try
    End Sub

    ''' <summary>J83: Browse › C$ and › All Shares open Explorer on the computer's share and on the computer.</summary>
    <Fact>
    Public Sub J83_Browse_OpensExplorerOnTheShares()
        ShowGroup("J83", "127.0.0.1")
        Assert.Matches("^explorer\.exe /e,\\\\?127\.0\.0\.1\\C\$$", Logged("^explorer", Sub() MainForm.CToolStripMenuItem.PerformClick()))
        Assert.Matches("^explorer\.exe /e,\\\\?127\.0\.0\.1$", Logged("^explorer", Sub() MainForm.Clients8_1.PerformClick()))
    End Sub

    ''' <summary>The reboot wizard opened by trigger, the options set by setup, finished.</summary>
    Private Shared Sub RunRebootWizard(ByVal trigger As Action, ByVal setup As Action(Of frmRebootWizard))
        Ui(trigger)
        Dim wizard As frmRebootWizard = OpenForms(Of frmRebootWizard)().Single()
        Ui(Sub()
               wizard.chkPing.Checked = False
               setup(wizard)
           End Sub)
        Press(wizard.Wizard1, "&Next >", 5)
        Press(wizard.Wizard1, "&Finish")
        WaitFor(Function() OpenForms(Of frmRebootWizard)().Count = 0, 60)
    End Sub

    ''' <summary>J84: the task pane's Reboot Computer takes safe mode off boot.ini and restarts the computer.</summary>
    <Fact>
    Public Sub J84_RebootComputer_NormalModeUndoesSafeModeAndRestarts()
        Const host As String = "127.15.84.1"
        Dim c As String = Share(host)
        Try
            File.WriteAllText(c & "/boot.ini", BootIni.Replace("/fastdetect", "/fastdetect /safeboot:network"))
            ShowGroup("J84", host)
            Dim before As Integer = CommandLog().Length
            RunRebootWizard(Sub() Press(MainForm.cmdReboot), Sub(w) w.chkNormalMode.Checked = True)
            Assert.Equal(BootIni, File.ReadAllText(c & "/boot.ini"))
            Assert.Contains("shutdown -t 2 -m \\" & host & " -f -r", CommandLog(before))
        Finally
            Directory.Delete("/" & host, True)
        End Try
    End Sub

    ''' <summary>J85: Set Safe Mode adds safe mode with networking to boot.ini (no byte-order mark), keeps a backup and
    ''' the restore script, and on Yes restarts the computer with a ping window; Undo takes it off.</summary>
    <Fact>
    Public Sub J85_SafeMode_SetAndUndoneInBootIni()
        Const host As String = "localhost"
        Dim c As String = Share(host)
        Dim wmi As String = Path.Combine(State, "wmi.log")
        Dim rebooted As Integer = If(File.Exists(wmi), File.ReadAllLines(wmi).Length, 0)
        Try
            File.WriteAllText(c & "/boot.ini", BootIni)
            ShowGroup("J85", host)
            Answers.Enqueue("Yes")
            Answers.Enqueue("Yes")
            Assert.Equal("ping -t localhost", Logged("^ping", Sub() MainForm.mnuRebootSafemode.PerformClick()))
            Assert.Contains("Win32Shutdown 2 0", File.ReadAllLines(wmi).Skip(rebooted).Single())
            Assert.Equal(Text.Encoding.ASCII.GetBytes(BootIni.Replace("/fastdetect", "/fastdetect /safeboot:network")), File.ReadAllBytes(c & "/boot.ini"))
            Assert.Equal(BootIni, File.ReadAllText(c & "/boot.vnc"))
            Assert.Contains("if exist c:\boot.vnc del c:\boot.ini", File.ReadAllLines(c & "/restorebootini.cmd"))
            Assert.Contains("copy c:\boot.vnc c:\boot.ini", File.ReadAllLines(c & "/restorebootini.cmd"))
            ' Set a second time (no restart), the backup still holds the normal boot.ini.
            Answers.Enqueue("Yes")
            Answers.Enqueue("No")
            Ui(Sub() MainForm.mnuRebootSafemode.PerformClick())
            Assert.Equal(BootIni, File.ReadAllText(c & "/boot.vnc"))
            Ui(Sub() MainForm.mnuUndoSafemode.PerformClick())
            Assert.Equal(BootIni, File.ReadAllText(c & "/boot.ini"))
        Finally
            Directory.Delete("/" & host, True)
        End Try
    End Sub

    ''' <summary>J86: Enable RDP starts the remote registry service, restarts the remote-desktop services and finds RDP answering.</summary>
    <Fact>
    Public Sub J86_EnableRdp_RestartsTheServicesAndFindsRdpAnswering()
        Const host As String = "127.15.86.1"
        Dim listeners = {445, 3389}.Select(Function(p) New TcpListener(IPAddress.Parse(host), p)).ToList()
        listeners.ForEach(Sub(l) l.Start())
        Try
            ShowGroup("J86", host)
            Dim before As Integer = CommandLog().Length
            Press(MainForm.cmdEnableRDP)
            Dim rdp As frmEnableRDP = OpenForms(Of frmEnableRDP)().Single()
            Dim steps As String() = Ui(Function() rdp.lstEnableStatus.Items.Cast(Of String)().ToArray())
            Ui(Sub() rdp.Close())
            Assert.Contains("sc.exe \\" & host & " start RemoteRegistry", CommandLog(before))
            Assert.Equal({"Checking for port 445", "Port 445 is alive!", "Enabling Terminal Server", "Stopping Terminal Services", "Service Started", "Stopping Terminal Services", "Service Started",
                          "Checking Terminal Services...", "Terminal Server is responding", "The process is completed.  You can close this window now"}, steps)
        Finally
            listeners.ForEach(Sub(l) l.Stop())
        End Try
    End Sub

    ''' <summary>The DES response of VNC authentication to a challenge (key = password, each byte bit-mirrored).</summary>
    Private Shared Function VncResponse(ByVal challenge As Byte(), ByVal password As String) As Byte()
        Dim key = Encoding.ASCII.GetBytes(password.PadRight(8, ChrW(0)).Substring(0, 8)).Select(Function(b) CByte(Enumerable.Range(0, 8).Sum(Function(j) If((b And (1 << j)) <> 0, 1 << (7 - j), 0)))).ToArray()
        Dim des = System.Security.Cryptography.DES.Create()
        des.Mode = System.Security.Cryptography.CipherMode.ECB
        des.Padding = System.Security.Cryptography.PaddingMode.None
        Return des.CreateEncryptor(key, Nothing).TransformFinalBlock(challenge, 0, 16)
    End Function

    ''' <summary>A VNC server for one connection (RFB 3.8, VNC authentication) whose screen is 2x1: red, blue.</summary>
    Private Shared Function ServeScreen(ByVal listener As TcpListener, ByVal password As String) As Threading.Tasks.Task
        Return Threading.Tasks.Task.Run(Sub()
                                            Using client As TcpClient = listener.AcceptTcpClient(), s As NetworkStream = client.GetStream()
                                                Dim send = Sub(b As Byte()) s.Write(b, 0, b.Length)
                                                Dim read = Function(n As Integer)
                                                               Dim b(n - 1) As Byte
                                                               Dim got As Integer = 0
                                                               While got < n
                                                                   Dim r As Integer = s.Read(b, got, n - got)
                                                                   If r <= 0 Then Throw New IOException("closed")
                                                                   got += r
                                                               End While
                                                               Return b
                                                           End Function
                                                send(Encoding.ASCII.GetBytes("RFB 003.008" & vbLf))
                                                read(12)
                                                send({1, 2})
                                                read(1)
                                                Dim challenge = Guid.NewGuid().ToByteArray()
                                                send(challenge)
                                                Dim ok As Boolean = read(16).SequenceEqual(VncResponse(challenge, password))
                                                send({0, 0, 0, If(ok, CByte(0), CByte(1))})
                                                If Not ok Then
                                                    send({0, 0, 0, 0})
                                                    Return
                                                End If
                                                read(1)
                                                send(New Byte() {0, 2, 0, 1}.Concat(New Byte(15) {}).Concat(New Byte() {0, 0, 0, 3}).Concat(Encoding.ASCII.GetBytes("pc1")).ToArray())
                                                read(20 + 8 + 10)
                                                send({0, 0, 0, 1, 0, 0, 0, 0, 0, 2, 0, 1, 0, 0, 0, 0, 0, 0, 255, 0, 255, 0, 0, 0})
                                            End Using
                                        End Sub)
    End Function

    ''' <summary>J87: Capture Screen logs on to the computer's VNC server with its password and shows and saves the screen.</summary>
    <Fact>
    Public Sub J87_CaptureScreen_ShowsAndSavesTheScreen()
        CaptureScreen("s3cret", Sub() Ui(Sub() MainForm.CaptureScreenToolStripMenuItem.PerformClick()),
                      Sub(snap)
                          WaitFor(Function() snap.picSnapShot.Image IsNot Nothing)
                          Dim status As String = Ui(Function() snap.lblStatus.Text)
                          Using saved As New Bitmap(status.Substring(status.IndexOf(" saved to ") + 10).Replace("\", "/"))
                              Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb()}, {saved.GetPixel(0, 0).ToArgb(), saved.GetPixel(1, 0).ToArgb()})
                          End Using
                          Assert.StartsWith("127.0.0.1 (2x1) saved to " & SettingsRoot & "\data\snapshots\127.0.0.1_", status)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Captures the screen of 127.0.0.1 through trigger, its VNC port pointing at an in-test server with the password
    ''' "s3cret" and storedPassword stored for it; check looks at the snapshot window before it is closed.
    ''' </summary>
    Private Shared Sub CaptureScreen(ByVal storedPassword As String, ByVal trigger As Action, ByVal check As Action(Of frmSnapShot))
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Dim group As String = ShowGroup("J87", "127.0.0.1")
            Ui(Sub()
                   gComputer.PortNum("127.0.0.1", group) = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString()
                   gComputer.Password("127.0.0.1", group) = Encrypt(storedPassword, "vncscan")
               End Sub)
            Dim server = ServeScreen(listener, "s3cret")
            trigger()
            Dim snap As frmSnapShot = OpenForms(Of frmSnapShot)().Single()
            check(snap)
            Ui(Sub() snap.Close())
            server.Wait(10000)
        Finally
            listener.Stop()
        End Try
    End Sub

    ''' <summary>J88: Operating System Version shows this machine's system name and kernel version.</summary>
    <Fact>
    Public Sub J88_OsVersion_ShowsNameAndVersion()
        ShowGroup("J88", "127.0.0.1")
        Dim name As String = File.ReadAllLines("/etc/os-release").Single(Function(l) l.StartsWith("PRETTY_NAME=")).Substring(12).Trim(""""c)
        Dim before As Integer = Messages.Count
        Ui(Sub() MainForm.GetVerToolStripMenuItem.PerformClick())
        Assert.EndsWith(": " & name & " " & File.ReadAllText("/proc/sys/kernel/osrelease").Trim(), Messages.Skip(before).Single())
    End Sub

    ''' <summary>J89: Change VNC Password writes the encrypted password into the computer's ultravnc.ini and reports the registry.</summary>
    <Fact>
    Public Sub J89_ChangeVncPassword_WritesUltraVncIni()
        Const host As String = "127.15.89.1"
        Dim c As String = Share(host)
        Try
            Dim ini As String = Directory.CreateDirectory(c & "/Program Files/UltraVNC").FullName & "/ultravnc.ini"
            File.WriteAllText(ini, "[ultravnc]" & vbCrLf & "passwd=0000000000000000" & vbCrLf)
            ShowGroup("J89", host)
            Ui(Sub() MainForm.Clients1_7.PerformClick())
            Dim wizard As frmVNCPasswordWizard = OpenForms(Of frmVNCPasswordWizard)().Single()
            Ui(Sub()
                   wizard.txtPassword.Text = "password"
                   wizard.txtConfirm.Text = "password"
                   wizard.cmdChange.PerformClick()
               End Sub)
            WaitFor(Function() wizard.cmdChange.Enabled)
            Assert.Contains("passwd=DBD83CFD727A145800", File.ReadAllLines(ini))
            Assert.Equal("Changed (\\" & host & "\c$\Program Files\UltraVNC\ultravnc.ini); not changed: registry: The method or operation is not implemented.",
                         Ui(Function() wizard.lstComputers.Items(0).SubItems(1).Text))
            Ui(Sub() wizard.Close())
        Finally
            Directory.Delete("/" & host, True)
        End Try
    End Sub

    ''' <summary>J90: Change Windows Password sets the account's password on the selected computer (net user through WMI).</summary>
    <Fact>
    Public Sub J90_ChangeWindowsPassword_RunsNetUserOnTheComputer()
        Dim account As String = Unique("clerk")
        ShowGroup("J90", "127.0.0.1")
        Ui(Sub() MainForm.Clients1_9.PerformClick())
        Dim wizard As frmWindowsPasswordWizard = OpenForms(Of frmWindowsPasswordWizard)().Single()
        Ui(Sub()
               wizard.chkUseCurrent.Checked = True
               wizard.txtWinUserName.Text = ""
               wizard.txtNewUserName.Text = account
               wizard.txtNewPassword.Text = "N3w pass"
               wizard.txtNewPassword2.Text = "N3w past"
           End Sub)
        ' Passwords that differ keep the wizard on their page.
        Press(wizard.Wizard1, "&Next >", 3)
        Assert.Same(wizard.WizardPage2, Ui(Function() wizard.Wizard1.SelectedPage))
        Ui(Sub() wizard.txtNewPassword2.Text = "N3w pass")
        Dim line As String = Logged("^net user " & account, Sub() Press(wizard.Wizard1, "&Next >", 2))
        Assert.Equal("net user " & account & " N3w pass", line)
        WaitFor(Function() wizard.lstStatus.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = "Finished updating the computers"))
        Assert.Contains("Password changed for 127.0.0.1", Ui(Function() wizard.lstStatus.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Ui(Sub() wizard.Close())
    End Sub

    ''' <summary>J91: Rename Computer without a login still puts wsname and rename.cmd (which deletes itself) on the computer, runs it and renames the record;
    ''' with psexec chosen but not downloaded it says why and keeps the record.</summary>
    <Fact>
    Public Sub J91_RenameComputer_RunsWsnameAndRenamesTheRecord()
        Const host As String = "127.15.91.1"
        Dim c As String = Share(host)
        Dim newName As String = Unique("pc-new")
        Dim engine As String = Ui(Function() PS.ScriptEngine)
        Try
            Dim group As String = ShowGroup("J91", host)
            Ui(Sub() MainForm.Clients2_8.PerformClick())
            Dim before As Integer = CommandLog().Length
            Ui(Sub()
                   Dim rename As frmRenameComputer = OpenForms(Of frmRenameComputer)().Single()
                   rename.txtWinUserName.Text = ""
                   rename.txtnew.Text = newName
                   rename.chkReboot.Checked = True
                   rename.cmdRename.PerformClick()
               End Sub)
            Assert.Equal({"c:\temp\wsname.exe /N:" & newName & " /rcid", "shutdown -r -f", "pause", "del c:\temp\rename.cmd"}, File.ReadAllLines(c & "/temp/rename.cmd"))
            Assert.True(File.Exists(c & "/temp/wsname.exe"))
            Assert.Contains("beyondexecv2.exe \\" & host & " -h c:\temp\rename.cmd", CommandLog(before))
            WaitFor(Function() MainForm.lstClients.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = newName))
            Assert.Equal(host, Ui(Function() gComputer.IPAddress(newName, group)))
            ShowAndSelect(group, newName)
            Dim count As Integer = Messages.Count
            Ui(Sub()
                   PS.ScriptEngine = "psexec.exe"
                   MainForm.Clients2_8.PerformClick()
                   Dim rename As frmRenameComputer = OpenForms(Of frmRenameComputer)().Single()
                   rename.txtnew.Text = "pc-never"
                   rename.cmdRename.PerformClick()
                   rename.Close()
               End Sub)
            Assert.True(Messages.Count > count)
            Assert.Equal(host, Ui(Function() gComputer.IPAddress(newName, group)))
        Finally
            Ui(Sub() PS.ScriptEngine = engine)
            Directory.Delete("/" & host, True)
        End Try
    End Sub

    ''' <summary>J92: Execute Command starts the program on the selected computer through the script engine, as the
    ''' group's login with %HOST% standing for the computer.</summary>
    <Fact>
    Public Sub J92_ExecuteCommand_StartsTheProgramRemotely()
        Dim group As String = ShowGroup("J92", "127.0.0.1")
        Assert.Matches("^beyondexecv2\.exe \\\\?127\.0\.0\.1 c:\\windows\\notepad\.exe$", Logged("^beyondexecv2.*notepad", Sub() MainForm.ExecuteCommandToolStripMenuItem.PerformClick()))
        Ui(Sub()
               GroupSettings.WindowsUserName(group) = "%HOST%\admin"
               GroupSettings.WindowsPassword(group) = Encrypt("Pa55", "%HOST%\admin")
           End Sub)
        Assert.Matches("^beyondexecv2\.exe \\\\?127\.0\.0\.1 -u 127\.0\.0\.1\\?admin -p Pa55 c:", Logged("^beyondexecv2.*notepad", Sub() MainForm.ExecuteCommandToolStripMenuItem.PerformClick()))
    End Sub

    ''' <summary>J93: Remote Command Prompt opens cmd.exe on the selected computer through the script engine.</summary>
    <Fact>
    Public Sub J93_RemoteCommandPrompt_OpensCmdOnTheComputer()
        ShowGroup("J93", "127.0.0.1")
        Assert.Matches("^beyondexecv2\.exe \\\\?127\.0\.0\.1 cmd\.exe$", Logged("^beyondexecv2.* cmd\.exe", Sub() Press(MainForm.cmdRemoteCommandPrompt)))
    End Sub

    ''' <summary>J94: Execute copies the chosen script and its files to the computer's c:\temp and runs it there.</summary>
    <Fact>
    Public Sub J94_ExecuteScript_CopiesAndRunsTheScript()
        Const host As String = "127.15.94.1"
        Dim name As String = Unique("job")
        Dim folder As String = Path.Combine(Ui(Function() ScriptsRoot).Replace("\", "/"), name)
        Dim c As String = Share(host)
        Try
            Directory.CreateDirectory(folder)
            File.WriteAllText(folder & "/" & name & ".cmd", "ipconfig /all")
            File.WriteAllText(folder & "/data.txt", "x")
            Ui(Sub()
                   Dim S As New clsXML.Settings("Job", ScriptsRoot & "\" & name & "\script.xml")
                   S.SaveSettingStr("Job", "ScriptPath", ScriptsRoot & "\" & name & "\" & name & ".cmd")
                   S.SaveSettingStr("Files", "0", ScriptsRoot & "\" & name & "\data.txt")
               End Sub)
            ShowGroup("J94", host)
            Ui(Sub()
                   MainForm.cmbScripts.Items.Add(name)
                   MainForm.cmbScripts.SelectedItem = name
               End Sub)
            Dim line As String = Logged("^beyondexecv2.*" & name, Sub() MainForm.cmdExecute.PerformClick())
            Assert.Matches("^beyondexecv2\.exe \\\\?" & host.Replace(".", "\.") & " c:\\temp\\" & name & "\\" & name & "\.cmd$", line)
            Assert.Equal("ipconfig /all", File.ReadAllText(c & "/temp/" & name & "/" & name & ".cmd"))
            Assert.True(File.Exists(c & "/temp/" & name & "/data.txt"))
        Finally
            Directory.Delete("/" & host, True)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>J95: Execute (custom command) writes the command for each selected computer, placeholders filled, into tmpcmd.cmd and logs it.</summary>
    <Fact>
    Public Sub J95_CustomCommand_WritesTheFilledCommand()
        Dim name As String = Unique("cmd")
        Dim group As String = ShowGroup("J95", "127.0.0.1")
        Ui(Sub()
               gComputer.Comments("127.0.0.1", group) = "front & back"
               Call New VNCScanSettings.CustomCommands().AddCommand("ping %host% -n 1 ""%group%"" %comment%", name, "", False)
               MainForm.cmbCommands.Items.Add(name)
               MainForm.cmbCommands.SelectedItem = name
           End Sub)
        Try
            Ui(Sub() MainForm.cmdExecuteCommand.PerformClick())
        Catch ex As Exception When TypeOf If(ex.InnerException, ex) Is FileNotFoundException
            ' Mono cannot start a .cmd file.
        End Try
        Dim dir As String = Ui(Function() Application.StartupPath)
        Assert.Equal({"ping 127.0.0.1 -n 1 """ & group & """ front ^& back", "del """ & dir & "\tmpcmd.cmd""", "exit"}, File.ReadAllLines(Path.Combine(dir, "tmpcmd.cmd")))
        Assert.Contains("Command Line: ping 127.0.0.1 -n 1 """ & group, Ui(Function() New VNCScanSettings.MaintenanceLogs("127.0.0.1").GetLogsText()))
    End Sub

    ''' <summary>J96: the custom commands editor adds, edits and deletes a command; the main window's list follows.</summary>
    <Fact>
    Public Sub J96_CommandsEditor_AddsEditsAndDeletes()
        Dim name As String = Unique("cmd")
        Press(MainForm.cmdEditCustomCommands)
        Dim editor As frmAddCommand = OpenForms(Of frmAddCommand)().Single()
        Dim rows = Function() editor.lstCommands.Items.Cast(Of ListViewItem)().Where(Function(i) i.Text = name).Select(Function(i) i.SubItems(1).Text).ToArray()
        Dim answer = Sub(line As String)
                         WaitFor(Function() OpenForms(Of dlgNewCommand)().Count = 1)
                         Ui(Sub()
                                Dim dlg As dlgNewCommand = OpenForms(Of dlgNewCommand)().Single()
                                dlg.txtLabel.Text = name
                                dlg.txtPath.Text = line
                                dlg.OK_Button.PerformClick()
                            End Sub)
                         WaitFor(Function() rows().SequenceEqual({line}))
                     End Sub
        UiPost(Sub() editor.cmdNew.PerformClick())
        answer("ping %host%")
        Ui(Sub() editor.lstCommands.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True)
        UiPost(Sub() editor.cmdEdit.PerformClick())
        answer("tracert %host%")
        Ui(Sub() editor.cmdOK.PerformClick())
        WaitFor(Function() MainForm.cmbCommands.Items.Contains(name))
        Press(MainForm.cmdEditCustomCommands)
        editor = OpenForms(Of frmAddCommand)().Single()
        Ui(Sub()
               editor.lstCommands.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True
               editor.cmdDelete.PerformClick()
           End Sub)
        Assert.Empty(Ui(rows))
        Ui(Sub() editor.Close())
    End Sub

    ''' <summary>J97: the remote scripts editor saves a new job (script and script.xml, password encrypted) and deletes it.</summary>
    <Fact>
    Public Sub J97_ScriptsEditor_SavesAndDeletesAJob()
        Dim name As String = Unique("job")
        Dim folder As String = Path.Combine(Ui(Function() ScriptsRoot).Replace("\", "/"), name)
        Press(MainForm.cmdEditScripts)
        Dim editor As frmEditScripts = OpenForms(Of frmEditScripts)().Single()
        Ui(Sub() editor.NewToolStripMenuItem.PerformClick())
        Ui(Sub()
               Dim job As frmRemoteScript = OpenForms(Of frmRemoteScript)().Single()
               job.txtName.Text = name
               job.txtScript.Text = "net stop spooler"
               job.txtUserName.Text = "admin"
               job.txtPassword.Text = "pw1"
               job.cmdSave.PerformClick()
           End Sub)
        WaitFor(Function() editor.lstScripts.Items.Contains(name))
        Assert.Equal("net stop spooler", File.ReadAllText(folder & "/" & name & ".cmd"))
        Ui(Sub()
               Dim S As New clsXML.Settings("Job", ScriptsRoot & "\" & name & "\script.xml")
               Assert.Equal(ScriptsRoot & "\" & name & "\" & name & ".cmd", S.GetSettingStr("Job", "ScriptPath", ""))
               Assert.Equal("pw1", Decrypt(S.GetSettingStr("Job", "Password", ""), "admin"))
               editor.Close()
           End Sub)
        WaitFor(Function() MainForm.cmbScripts.Items.Contains(name))
        Press(MainForm.cmdEditScripts)
        editor = OpenForms(Of frmEditScripts)().Single()
        Ui(Sub()
               editor.lstScripts.SelectedItem = name
               editor.DeleteScriptToolStripMenuItem.PerformClick()
           End Sub)
        Assert.False(Directory.Exists(folder))
        Assert.DoesNotContain(name, Ui(Function() editor.lstScripts.Items.Cast(Of String)().ToArray()))
        ' Delete with no script selected removes nothing, not even a folder that is no script.
        Dim other As String = Directory.CreateDirectory(Path.Combine(Ui(Function() ScriptsRoot).Replace("\", "/"), Unique("notes"))).FullName
        Ui(Sub()
               editor.lstScripts.SelectedIndex = -1
               editor.DeleteScriptToolStripMenuItem.PerformClick()
           End Sub)
        Assert.True(Directory.Exists(other))
        Directory.Delete(other)
        Ui(Sub() editor.Close())
    End Sub

    ' ---------------------------------------------------------------- rules and error paths

    ''' <summary>J97: Import in the scripts editor with its file dialog cancelled unpacks and writes nothing.</summary>
    <Fact>
    Public Sub ScriptsEditor_ImportCancelled_UnpacksNothing()
        Dim kit As String = Path.Combine(Path.GetTempPath(), Unique("FastPush"), "vnc7")
        Directory.CreateDirectory(Path.Combine(kit, "utils", "zip"))
        Dim unzip As String = Environment.GetEnvironmentVariable("PATH").Split(":"c).Select(Function(d) Path.Combine(d, "7z.exe")).First(Function(f) File.Exists(f))
        Process.Start("ln", "-s " & unzip & " " & Path.Combine(kit, "utils", "zip", "7z.exe")).WaitForExit()
        Dim saved As String = Ui(Function() PS.PushPath)
        Press(MainForm.cmdEditScripts)
        Dim editor As frmEditScripts = OpenForms(Of frmEditScripts)().Single()
        Dim before As Integer = CommandLog().Length
        FormHandler = FileDialogCancel()
        Try
            Ui(Sub()
                   PS.PushPath = Path.Combine(kit, "vnc7.cmd")
                   editor.ImportToolStripMenuItem.PerformClick()
               End Sub)
        Finally
            FormHandler = Nothing
            Ui(Sub() PS.PushPath = saved)
        End Try
        Assert.Empty(CommandLog(before))
        Assert.False(File.Exists(Path.Combine(Ui(Function() ScriptsRoot).Replace("\", "/"), "script.xml")))
        Ui(Sub() editor.Close())
    End Sub

    ''' <summary>J84: safe mode edits boot.ini (backup kept), or without boot.ini sets it with bcdedit, and restarts only where it was set; shut down and a scheduled restart use their switches.</summary>
    <Fact>
    Public Sub J84_SafeModeShutDownAndSchedule_UseTheirMeans()
        Const withIni As String = "127.15.84.2", without As String = "127.15.84.3"
        Dim c As String = Share(withIni)
        Share(without)
        Try
            File.WriteAllText(c & "/boot.ini", BootIni)
            ShowGroup("J84", withIni, without)
            Dim before As Integer = CommandLog().Length
            RunRebootWizard(Sub() MainForm.Clients1_8.PerformClick(), Sub(w) w.chkSafeMode.Checked = True)
            Assert.Equal(BootIni.Replace("/fastdetect", "/fastdetect /safeboot:network"), File.ReadAllText(c & "/boot.ini"))
            Assert.Equal(BootIni, File.ReadAllText(c & "/boot.vnc"))
            RunRebootWizard(Sub() MainForm.Clients1_8.PerformClick(), Sub(w) w.chkShutDown.Checked = True)
            RunRebootWizard(Sub() MainForm.Clients1_8.PerformClick(), Sub(w)
                                                                         w.chkNormalMode.Checked = True
                                                                         w.chkSchedule.Checked = True
                                                                         w.txthr.SelectedItem = 23
                                                                         w.txtMin.SelectedItem = 5
                                                                     End Sub)
            Dim log = CommandLog(before)
            Assert.Contains("beyondexecv2.exe \\" & without & " bcdedit /set safeboot network", log)
            Assert.Contains("shutdown -t 2 -m \\" & without & " -f -r", log)
            ' The services could not be allowed in safe mode (no remote registry here), so that computer is not restarted.
            Assert.DoesNotContain("shutdown -t 2 -m \\" & withIni & " -f -r", log)
            Assert.Contains("shutdown -t 2 -m \\" & without & " -f -s", log)
            Assert.Contains("AT \\" & without & " 23:5 shutdown -t 2 -f -r", log)
        Finally
            Directory.Delete("/" & withIni, True)
            Directory.Delete("/" & without, True)
        End Try
    End Sub

    ''' <summary>J78: without a contact address nothing is composed and the user is told.</summary>
    <Fact>
    Public Sub J78_NoContactAddress_NoMailForm()
        ShowGroup("J78", "127.0.0.1")
        Dim before As Integer = Messages.Count
        Dim forms As Integer = OpenForms(Of frmEmail)().Count
        Dim saved As String() = Ui(Function() {PS.SMTPServer, PS.FromAddress})
        Try
            Ui(Sub()
                   PS.SMTPServer = "127.0.0.1"
                   PS.FromAddress = "admin@eldarix.test"
                   MainForm.Clients1_6.PerformClick()
               End Sub)
        Finally
            Ui(Sub()
                   PS.SMTPServer = saved(0)
                   PS.FromAddress = saved(1)
               End Sub)
        End Try
        Assert.Equal(before + 1, Messages.Count)
        Assert.Equal(forms, OpenForms(Of frmEmail)().Count)
    End Sub

    ''' <summary>J87: a wrong stored VNC password is reported, and no picture is shown.</summary>
    <Fact>
    Public Sub J87_WrongPassword_IsReported()
        CaptureScreen("wrong", Sub() Press(MainForm.cmdSnapImage),
                      Sub(snap)
                          WaitFor(Function() snap.cmdRefresh.Enabled)
                          Assert.EndsWith("failed: VNC authentication failed: ", Ui(Function() snap.lblStatus.Text))
                          Assert.Null(Ui(Function() snap.picSnapShot.Image))
                      End Sub)
    End Sub
End Class
