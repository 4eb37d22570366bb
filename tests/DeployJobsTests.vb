Imports System.IO
Imports EldaRix
Imports Xunit

''' <summary>
''' VNC deployment, credentials, companies and users (J98–J107), from the main window's
''' triggers. The push script is a .cmd file, which Mono cannot run: the tests read the script the
''' program writes for each host (its path is made a pipe, so the writer waits until it is read) and
''' what the output window shows of the run.
''' </summary>
Public Class DeployJobsTests
    ''' <summary>A push kit (vnc7.cmd and its common folder) set as the push script, as the options do; returns its folder.</summary>
    Private Shared Function NewKit() As String
        Dim kit As String = Path.Combine(Path.GetTempPath(), Unique("FastPush"), "vnc7")
        Directory.CreateDirectory(Path.Combine(kit, "common"))
        File.WriteAllText(Path.Combine(kit, "vnc7.cmd"), "@echo off" & vbCrLf)
        File.WriteAllText(Path.Combine(kit, "common", "machine.ini"), "MSLogonRequired = REG_DWORD 0x00000000" & vbCrLf)
        Ui(Sub()
               PS.PushPath = Path.Combine(kit, "vnc7.cmd")
               PushPath = PS.PushPath
           End Sub)
        Return kit
    End Function

    ''' <summary>A deployment profile as the profile editor leaves it: settings file, machine.ini and the server files.</summary>
    Private Shared Function NewProfile(ByVal port As String, ByVal ParamArray settings As String()) As String
        Dim name As String = Unique("Profile")
        Ui(Sub()
               Dim dir As String = Path.Combine(PS.ProfilePath, name)
               Directory.CreateDirectory(dir)
               File.WriteAllText(Path.Combine(dir, "machine.ini"), "MSLogonRequired = REG_DWORD 0x00000001" & vbCrLf)
               File.WriteAllText(Path.Combine(dir, "winvnc.exe"), "server")
               File.WriteAllText(Path.Combine(dir, "flavor.txt"), "ultra106" & vbCrLf)
               Dim xml As New clsXML.Settings("vnc", Path.Combine(dir, name & ".xml"))
               xml.SaveSettingStr("Settings", "PortNumber", port)
               For i As Integer = 0 To settings.Length - 2 Step 2
                   xml.SaveSettingStr("Settings", settings(i), settings(i + 1))
               Next
           End Sub)
        Return name
    End Function

    ''' <summary>A new group holding hosts (name, address pairs) addressed by IP, shown in the list with the named ones selected.</summary>
    Private Shared Function ShowGroup(ByVal prefix As String, ByVal ParamArray hosts As String()) As String
        Dim group As String = Unique(prefix)
        Ui(Sub()
               GroupSettings.AddGroup(group)
               For i As Integer = 0 To hosts.Length - 2 Step 2
                   gComputer.AddNewComputer(hosts(i), group, hosts(i + 1))
                   gComputer.UseIP(hosts(i), group) = True
               Next
           End Sub)
        ShowAndSelect(group, hosts.Where(Function(h, i) i Mod 2 = 0).ToArray())
        Return group
    End Function

    ''' <summary>Makes file a pipe and reads what the program writes into it (the writer waits for this reader).</summary>
    Private Shared Function ReadPipe(ByVal file As String) As Threading.Tasks.Task(Of String)
        IO.File.Delete(file)
        Process.Start("mkfifo", """" & file & """").WaitForExit()
        Return Threading.Tasks.Task.Run(Function()
                                            Using r As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                                                Return r.ReadToEnd()
                                            End Using
                                        End Function)
    End Function

    ''' <summary>The button the deployment task panel shows for item.</summary>
    Private Shared Function TaskButton(ByVal item As DevComponents.DotNetBar.ButtonItem) As Button
        Return MainForm.ItemPanel3.Controls.OfType(Of Button)().Single(Function(b) b.Tag Is item)
    End Function

    Private Shared Function Lines(ByVal text As String) As String()
        Return text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>J98: Deploy VNC pushes the profile to the selected and an added computer, shows the run in the output window and records both in the group.</summary>
    <Fact>
    Public Sub J98_DeployVnc_PushesProfileShowsRunAndRecordsComputers()
        Dim kit As String = NewKit()
        Dim profile As String = NewProfile("5998")
        Dim pc As String = Unique("pc-j98"), added As String = Unique("pc-j98new")
        Dim group As String = ShowGroup("J98", pc, "127.0.0.98")
        Ui(Sub() TaskButton(MainForm.cmdDeployVNC).PerformClick())
        Dim deploy As frmDeployVNC = OpenForms(Of frmDeployVNC)().Single()
        Dim script = ReadPipe(Path.Combine(kit, "deploy_127.0.0.98.cmd"))
        Ui(Sub()
               deploy.cmbProfiles.SelectedItem = profile
               deploy.txtAddComputer.Text = added
               deploy.cmdAddComputer.PerformClick()
               deploy.chkAddComputers.Checked = True
               deploy.cmbGroups.SelectedItem = group
               deploy.txtDomain.Text = "OFFICE"
               deploy.txtUserName.Text = "admin"
               deploy.txtpPassword.Text = "p&w%d"
               deploy.cmdPush.PerformClick()
           End Sub)
        Assert.True(script.Wait(20000), "The push script was not written")
        Assert.Contains("net use \\127.0.0.98\ipc$ p^&w%%d /user:OFFICE\admin", Lines(script.Result))
        Assert.Contains("call """ & Path.Combine(kit, "vnc7.cmd") & """ 127.0.0.98", Lines(script.Result))
        Dim output As frmOutput = OpenForms(Of frmOutput)().Single()
        WaitFor(Function() output.txtOutput.Text.Contains("Could not run the push script for " & added))
        Dim shown As String() = Ui(Function() output.txtOutput.Lines)
        Assert.Equal({"Deploying VNC to 127.0.0.98", "Deploying VNC to " & added}, shown.Where(Function(l) l.StartsWith("Deploying")).ToArray())
        Assert.True(File.Exists(Path.Combine(kit, "common", "winvnc.exe")))
        Assert.False(File.Exists(Path.Combine(kit, "deploy_127.0.0.98.cmd")))
        WaitFor(Function() gComputer.LastDeployedProfile(added, group) = profile)
        For Each host As String In {pc, added}
            Assert.Equal({"True", "5998", profile}, Ui(Function() {CStr(gComputer.FoundVNC(host, group)), gComputer.PortNum(host, group), gComputer.LastDeployedProfile(host, group)}))
        Next
        Dim log As String = Ui(Function() New VNCScanSettings.MaintenanceLogs(pc).GetLogsText())
        Assert.True(log.Contains("VNC Installed") AndAlso log.Contains("Profile: " & profile) AndAlso log.Contains("MSLogin: True"), log)
        Ui(Sub() output.Close())
    End Sub

    ''' <summary>J99: with "Install VNC" as the group's before-action a connect first pushes the group's profile with its login, then starts the viewer.</summary>
    <Fact>
    Public Sub J99_InstallBeforeConnecting_PushesProfileThenStartsViewer()
        Dim kit As String = NewKit()
        Dim profile As String = NewProfile("5999")
        Dim pc As String = Unique("pc-j99")
        Dim group As String = ShowGroup("J99", pc, "127.0.0.99")
        Ui(Sub()
               GroupSettings.BeforeAction(group) = "Install VNC"
               GroupSettings.DeploymentGroup(group) = profile
               GroupSettings.WindowsUserName(group) = "OFFICE\admin"
               GroupSettings.WindowsPassword(group) = Encrypt("p&w%d", "OFFICE\admin")
           End Sub)
        Dim script = ReadPipe(Path.Combine(kit, "deploy_127.0.0.99.cmd"))
        Dim launch = ReadPipe(Path.Combine(Ui(Function() Application.UserAppDataPath), "127.0.0.99.cmd"))
        UiPost(Sub() MainForm.VNCToolStripMenuItem.PerformClick())
        Assert.True(script.Wait(20000), "The push script was not written")
        Assert.Contains("net use \\127.0.0.99\ipc$ p^&w%%d /user:OFFICE\admin", Lines(script.Result))
        Assert.Contains("call """ & Path.Combine(kit, "vnc7.cmd") & """ 127.0.0.99", Lines(script.Result))
        Assert.True(File.Exists(Path.Combine(kit, "common", "winvnc.exe")))
        Assert.False(launch.IsCompleted)
        Assert.True(launch.Wait(20000), "The viewer was not started")
        Assert.Contains("/config", launch.Result)
    End Sub

    ''' <summary>J100: a profile opened for editing from the deployment tasks shows its stored password, port and flavour.</summary>
    <Fact>
    Public Sub J100_EditProfile_ShowsStoredPasswordPortAndFlavour()
        NewKit()
        Dim profile As String = NewProfile("5910", "Password", Encrypt("secret", "ENCRYPTION_KEY_PLACEHOLDER"))
        Ui(Sub() TaskButton(MainForm.cmdDeployEditor).PerformClick())
        Dim chooser As frmSelectProfile = OpenForms(Of frmSelectProfile)().Single()
        Ui(Sub()
               chooser.lstProfiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = profile).Selected = True
               chooser.cmdEdit.PerformClick()
           End Sub)
        Dim editor As frmDeployEditor = OpenForms(Of frmDeployEditor)().Single()
        Assert.Equal({profile, "secret", "5910", "UltraVNC"}, Ui(Function() {editor.txtProfileName.Text, editor.txtPassword.Text, editor.connections_txtAcceptPort.Text, editor.cmbVNCVersion.Text}))
        ' A TightVNC profile shows its view-only and control passwords each in its own box.
        Dim tight As String = NewProfile("5911", "ControlPassword", Encrypt("ctl", "ENCRYPTION_KEY_PLACEHOLDER"), "PasswordViewOnly", Encrypt("view", "ENCRYPTION_KEY_PLACEHOLDER"))
        File.WriteAllText(Path.Combine(Ui(Function() PS.ProfilePath), tight, "flavor.txt"), "tightvnc" & vbCrLf)
        Ui(Sub() editor.Close())
        Ui(Sub()
               chooser.lstProfiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = tight).Selected = True
               chooser.cmdEdit.PerformClick()
           End Sub)
        editor = OpenForms(Of frmDeployEditor)().Single()
        Assert.Equal({"TightVNC", "view", "ctl"}, Ui(Function() {editor.cmbVNCVersion.Text, editor.txtROPassword.Text, editor.txtControlPanelPassword.Text}))
        Ui(Sub()
               editor.Close()
               chooser.Close()
           End Sub)
    End Sub

    ''' <summary>J101: a new RC4 key is made by the push kit's crypto.exe into the kit's ultra folder.</summary>
    <Fact>
    Public Sub J101_NewRc4Key_RunsTheKitsCrypto()
        Dim kit As String = NewKit()
        Dim plugin As String = Path.Combine(kit, "ultra", "plugin")
        Directory.CreateDirectory(plugin)
        Dim winprog As String = Environment.GetEnvironmentVariable("PATH").Split(":"c).Select(Function(d) Path.Combine(d, "winprog")).First(Function(f) File.Exists(f))
        Process.Start("ln", "-s " & winprog & " " & Path.Combine(plugin, "crypto.exe")).WaitForExit()
        Ui(Sub() MainForm.VNCDeploymentToolToolStripMenuItem.PerformClick())
        Dim chooser As frmSelectProfile = OpenForms(Of frmSelectProfile)().Single()
        Ui(Sub() chooser.cmdNewProfile.PerformClick())
        Dim editor As frmDeployEditor = OpenForms(Of frmDeployEditor)().Single()
        Dim before As Integer = CommandLog().Length
        Answers.Enqueue("Yes")
        Answers.Enqueue("No")
        Ui(Sub()
               editor.Tabs.SelectedTab = editor.UltraVNCTab
               editor.cmdCreateNewRc4Key.PerformClick()
           End Sub)
        Assert.Contains("crypto.exe -k " & kit & "\ultra\rc4.key", CommandLog().Skip(before).ToArray())
        Ui(Sub()
               editor.Close()
               chooser.Close()
           End Sub)
    End Sub

    ''' <summary>J102: Remove VNC writes the uninstall script for the selected computer with the typed login, and runs it.</summary>
    <Fact>
    Public Sub J102_RemoveVnc_WritesUninstallScriptWithLogin()
        Dim kit As String = NewKit()
        Dim pc As String = Unique("pc-j102")
        ShowGroup("J102", pc, "127.0.0.102")
        ' The login is checked first: the host answers on 445 and shows its admin$ share.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Parse("127.0.0.102"), 445)
        listener.Start()
        Directory.CreateDirectory("/127.0.0.102/admin$")
        Dim script As String()
        Try
            Ui(Sub() MainForm.Clients1_2.PerformClick())
            Dim remove As frmRemove = OpenForms(Of frmRemove)().Single()
            Ui(Sub()
                   remove.Radio2.Checked = True
                   remove.txtUserName.Text = "OFFICE\admin"
                   remove.txtPassword.Text = "pw 102"
                   remove.Button1.PerformClick()
               End Sub)
            script = Lines(File.ReadAllText(Path.Combine(kit, "uninst.bat")))
        Finally
            listener.Stop()
            Directory.Delete("/127.0.0.102", True)
        End Try
        Dim engine As String = Ui(Function() """" & Application.StartupPath & "\" & PS.ScriptEngine & """")
        Assert.Contains(engine & " \\127.0.0.102 -u OFFICE\admin -p ""pw 102"" c:\temp\remove.cmd", script)
        Assert.Contains("call """ & Path.Combine(kit, "vnc7.cmd") & """ 127.0.0.102 /remove", script)
        Assert.Contains("del /q /s ""\\127.0.0.102\c$\Program Files\ultravnc\*.*""", script)
        Assert.Contains("reg delete \\127.0.0.102\HKLM\Software\ultravnc /va /f", script)
        Assert.Empty(OpenForms(Of frmRemove)())
        ' The script is started (Mono cannot run it, which the program reports).
        WaitFor(Function() Messages.ToArray().Any(Function(m) m.StartsWith("Launch Error")))
    End Sub

    ''' <summary>J103: the VNC password .reg file sets the encrypted password for every VNC server key, and opens in notepad.</summary>
    <Fact>
    Public Sub J103_VncPasswordRegFile_HoldsEncryptedPasswordForEachServer()
        Dim file As String = Path.Combine(Path.GetTempPath(), Unique("vncpass") & ".reg")
        Dim before As Integer = CommandLog().Length
        Ui(Sub() MainForm.Tools5.PerformClick())
        Ui(Sub()
               Dim pass As frmVNCPass = OpenForms(Of frmVNCPass)().Single()
               pass.txtPlainText.Text = "secret"
               pass.txtNewReg.Text = file
               pass.CmdSave.PerformClick()
               pass.Close()
           End Sub)
        Dim reg As String() = Lines(IO.File.ReadAllText(file))
        Assert.Equal("REGEDIT4", reg(0))
        Assert.Equal(5, reg.Count(Function(l) l = """Password""=hex:" & strEncPass("secret", True)))
        Assert.Contains("[HKEY_LOCAL_MACHINE\Software\RealVNC\winvnc4]", reg)
        WaitFor(Function() CommandLog().Skip(before).Contains("notepad.exe " & file))
    End Sub

    ''' <summary>J104: the password wizard stores the default VNC password and the Windows login the connections use.</summary>
    <Fact>
    Public Sub J104_PasswordWizard_StoresVncPasswordAndWindowsLogin()
        Dim saved As String() = Ui(Function() {PS.Password, PS.WindowsUserName, PS.WindowsPassword})
        Try
            Ui(Sub() MainForm.SetPasswordsToolStripMenuItem.PerformClick())
            Ui(Sub()
                   Dim wizard As frmWizard = OpenForms(Of frmWizard)().Single()
                   wizard.txtVNCPassword.Text = "vnc104"
                   wizard.txtVNCConfirm.Text = "vnc104"
                   wizard.cmdNext.PerformClick()
                   wizard.txtDomain.Text = ""
                   wizard.txtWinUserName.Text = "admin"
                   wizard.txtWinPassword.Text = "win104"
                   wizard.cmdFinish.PerformClick()
               End Sub)
            Assert.Empty(OpenForms(Of frmWizard)())
            Assert.Equal("vnc104", Ui(Function() Decrypt(PS.Password, "vncscan")))
            Assert.Equal({"pc-none\admin", "win104"}, Ui(Function() GetUserName(Unique("nogroup"), "pc-none")))
        Finally
            Ui(Sub()
                   PS.Password = saved(0)
                   PS.WindowsUserName = saved(1)
                   PS.WindowsPassword = saved(2)
               End Sub)
        End Try
    End Sub

    ''' <summary>J105: clearing saved passwords blanks the VNC passwords and MS logons, then the Windows logins, globally, per group and per computer.</summary>
    <Fact>
    Public Sub J105_ClearSavedPasswords_BlanksEveryLevel()
        Dim saved As String() = Ui(Function() {PS.Password, PS.WindowsUserName, PS.WindowsPassword})
        Dim pc As String = Unique("pc-j105")
        Dim group As String = ShowGroup("J105", pc, "127.0.0.105")
        Try
            Ui(Sub()
                   PS.Password = Encrypt("global", "vncscan")
                   GroupSettings.Password(group) = Encrypt("grouppw", "vncscan")
                   GroupSettings.msLoginName(group) = "groupuser"
                   gComputer.Password(pc, group) = Encrypt("pcpw", "vncscan")
                   GroupSettings.WindowsUserName(group) = "OFFICE\admin"
                   GroupSettings.WindowsPassword(group) = Encrypt("win", "OFFICE\admin")
                   gComputer.WindowsUserName(pc, group) = "pc\admin"
               End Sub)
            Answers.Enqueue("Yes")
            Ui(Sub() MainForm.ClearVNCPasswordsToolStripMenuItem.PerformClick())
            Assert.Equal({"", "", "", ""}, Ui(Function() {PS.Password, GroupSettings.Password(group), GroupSettings.msLoginName(group), gComputer.Password(pc, group)}))
            Assert.Equal("OFFICE\admin", Ui(Function() GroupSettings.WindowsUserName(group)))
            Answers.Enqueue("Yes")
            Ui(Sub() MainForm.ClearWindowsPasswordsToolStripMenuItem.PerformClick())
            Assert.Equal({"", "", ""}, Ui(Function() {GroupSettings.WindowsUserName(group), GroupSettings.WindowsPassword(group), gComputer.WindowsUserName(pc, group)}))
        Finally
            Ui(Sub()
                   PS.Password = saved(0)
                   PS.WindowsUserName = saved(1)
                   PS.WindowsPassword = saved(2)
               End Sub)
        End Try
    End Sub

    ''' <summary>J106: in the user manager a user added to a company is listed and stored, removed again, and the company deleted.</summary>
    <Fact>
    Public Sub J106_UserManager_AddsAndRemovesUserAndDeletesCompany()
        Dim company As String = Unique("Company")
        Ui(Sub() Call New clsXML.Settings("Company", GetClientsPath() & "\Company_" & company & ".xml").SaveSettingStr("CompanyInfo", "Name", company))
        Ui(Sub() MainForm.Tools2.PerformClick())
        Dim manager As frmCompanyManager = OpenForms(Of frmCompanyManager)().Single()
        Ui(Sub()
               manager.cmbCompany.SelectedItem = company
               manager.cmdAdd.PerformClick()
               Dim user As frmUserProperties = OpenForms(Of frmUserProperties)().Single()
               user.txtUserName.Text = "mjones"
               user.txtFirstName.Text = "Mary"
               user.txtEmailAddress.Text = "mjones@eldarix.test"
               user.txtTitle.Text = "Manager"
               user.cmdOK.PerformClick()
           End Sub)
        Assert.Equal({"mjones", "mjones@eldarix.test", "Manager"}, Ui(Function() manager.lstUsers.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(i) i.Text).ToArray()))
        Assert.Equal({"Mary", company}, Ui(Function() {New VNCScanSettings.Users("mjones", company).FirstName, New VNCScanSettings.Users("mjones", company).Company}))
        Ui(Sub()
               manager.lstUsers.Items(0).Selected = True
               manager.cmdRemove.PerformClick()
           End Sub)
        Assert.Equal(0, Ui(Function() manager.lstUsers.Items.Count))
        Answers.Enqueue("Yes")
        Ui(Sub() manager.cmdDelete.PerformClick())
        Assert.DoesNotContain(company, Ui(Function() manager.cmbCompany.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()))
        Ui(Sub() manager.Close())
    End Sub

    ''' <summary>J107: cancelling the domain prompt imports no users.</summary>
    <Fact>
    Public Sub J107_ImportUsers_CancelImportsNothing()
        Dim company As String = Unique("Company")
        Ui(Sub() Call New clsXML.Settings("Company", GetClientsPath() & "\Company_" & company & ".xml").SaveSettingStr("CompanyInfo", "Name", company))
        Ui(Sub() MainForm.Tools2.PerformClick())
        Dim manager As frmCompanyManager = OpenForms(Of frmCompanyManager)().Single()
        Ui(Sub() manager.cmbCompany.SelectedItem = company)
        UiPost(Sub() manager.cmdImport.PerformClick())
        WaitFor(Function() OpenForms(Of frmImportUsers)().Count = 1)
        Ui(Sub()
               Dim domain As frmImportUsers = OpenForms(Of frmImportUsers)().Single()
               domain.txtDomainController.Text = "eldarix.test"
               domain.cmdCancel.PerformClick()
           End Sub)
        WaitFor(Function() OpenForms(Of frmImportUsers)().Count = 0)
        Assert.Empty(Ui(Function() New VNCScanSettings.Company(company).EnumerateUsers()))
        Ui(Sub() manager.Close())
    End Sub

    ' ---------------------------------------------------------------- rules and error paths

    ''' <summary>J98: deploying to a group without a push script set shows the message and opens no deployment.</summary>
    <Fact>
    Public Sub DeployToGroup_WithoutPushScript_ShowsMessageOnly()
        Dim pc As String = Unique("pc-nopush")
        ShowGroup("NoPush", pc, "127.0.0.97")
        Dim saved As String = Ui(Function() PS.PushPath)
        Try
            Ui(Sub() PS.PushPath = Path.Combine(Path.GetTempPath(), Unique("missing"), "vnc7.cmd"))
            Dim shown As Integer = Messages.Count
            Ui(Sub() MainForm.Groups6.PerformClick())
            Assert.Equal(shown + 1, Messages.Count)
            Assert.Empty(OpenForms(Of frmDeployVNC)())
        Finally
            Ui(Sub() PS.PushPath = saved)
        End Try
    End Sub
End Class
