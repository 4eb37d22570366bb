Imports System.IO
Imports System.Reflection
Imports EldaRix
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Start and licence, options, help and the program's own jobs (J01–J19), each from the menu or
''' button the user uses, then the rules and error paths they rest on.
''' </summary>
Public Class ProgramJobsTests
    Private Shared ReadOnly State As String = Environment.GetEnvironmentVariable("ELDARIX_STUBS_STATE")

    Public Sub New()
        Start()
    End Sub

    ''' <summary>A private property of the object (the main window's timers).</summary>
    Private Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Private Shared Sub CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return CType(c, Button)
            Dim b As Button = FindButton(c, text)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>Lets one of the main window's System.Timers timers fire at once until condition holds.</summary>
    Private Shared Sub FireTimer(ByVal name As String, ByVal condition As Func(Of Boolean))
        Dim t As System.Timers.Timer = CType(Member(MainForm, name), System.Timers.Timer)
        Dim interval As Double = t.Interval
        Try
            Ui(Sub() t.Interval = 100)
            WaitFor(condition)
        Finally
            Ui(Sub() t.Interval = interval)
        End Try
    End Sub

    ''' <summary>The options window as Tools > Options opens it, once its values are filled in.</summary>
    Private Shared Function OpenOptions() As frmOptions
        Ui(Sub() MainForm.Tools9.PerformClick())
        Dim opts As frmOptions = OpenForms(Of frmOptions)().Last(Function(f) f.Visible)
        WaitFor(Function() opts.cmdApply.Enabled)
        Return opts
    End Function

    ''' <summary>Shows one of the panes under General (0 VNC, 2 Web and e-mail, 4 Group order).</summary>
    Private Shared Sub ShowPane(ByVal opts As frmOptions, ByVal index As Integer)
        Ui(Sub() opts.SettingsPane.SelectedPaneNode = opts.SettingsPane.PaneNodes(0).PaneNodes(index))
    End Sub

    Private Shared Sub CancelOptions(ByVal opts As frmOptions)
        Ui(Sub()
               opts.cmdCancel.PerformClick()
               opts.Dispose()
           End Sub)
    End Sub

    Private Shared Function NewMessages(ByVal from As Integer) As List(Of String)
        Return Messages.Skip(from).ToList()
    End Function

    ''' <summary>J01: the first run makes the data root, the settings file and the database from the seed, and finds the viewer beside the program.</summary>
    <Fact>
    Public Sub Start_FirstRun_WritesDataRootSettingsAndDatabase()
        Dim root As String = SettingsRoot
        For Each folder As String In {"data", "jobs", "Profiles"}
            Assert.True(Directory.Exists(root & "\" & folder), folder)
        Next
        Assert.Equal(root & "\data\vncscan.mdb", PS.databasepath)
        Assert.True(File.Exists(PS.databasepath))
        Assert.True(File.Exists(PS.SettingsPath))
        Assert.Equal(root, CStr(Registry.CurrentUser.OpenSubKey("SOFTWARE\VNCScan").GetValue("SettingsDataPath")))
        Assert.NotEqual("", PS.LastRun)
        Assert.Equal(Application.StartupPath & "\vncviewer.exe", VNCPath)
        Assert.True(Ui(Function() MainForm.Visible AndAlso MainForm.GroupsTree.Nodes(0).Text = "Managed Groups"))
    End Sub

    ''' <summary>J02: a version-4 database gets the version 5 and 6 tables and columns and is marked version 6.</summary>
    <Fact>
    Public Sub Database_Version4_IsUpgradedToVersion6()
        Dim copy As String = Path.Combine(Path.GetTempPath(), Unique("upgrade") & ".mdb")
        File.Copy(PS.databasepath, copy)
        Dim sql As String = "DROP TABLE PassBook; UPDATE tblVer SET ver = 4;"
        For Each c As String In {"strOSVer", "strCSDVersion", "strOSName", "strArc", "strUAC", "strProgramFiles"}
            sql &= " ALTER TABLE tblComputers DROP COLUMN " & c & ";"
        Next
        Using p As Process = Process.Start("sqlite3", """" & copy & """ """ & sql & """")
            p.WaitForExit()
        End Using
        Dim count As Integer = Messages.Count
        Dim result As Tuple(Of Integer, Boolean, Boolean) = Ui(Function()
                                                                  Dim live As String = PS.databasepath
                                                                  Try
                                                                      PS.databasepath = copy
                                                                      Dim dv As New clsDatabaseVer
                                                                      If dv.DataBaseVer() <> 4 Then Return Nothing
                                                                      dv.DatabaseInit()
                                                                      Return Tuple.Create(dv.DataBaseVer(), dv.DoesFieldExist("tblComputers", "strProgramFiles"), dv.DoesFieldExist("PassBook", "Label"))
                                                                  Finally
                                                                      PS.databasepath = live
                                                                  End Try
                                                              End Function)
        File.Delete(copy)
        Assert.Equal(Tuple.Create(6, True, True), result)
        Assert.Contains(NewMessages(count), Function(m) m.Contains("Database Upgrade Required"))
        Assert.DoesNotContain(NewMessages(count), Function(m) m.Contains("There was an error"))
    End Sub

    ''' <summary>J02, J01: the current database and a missing one pass the version check without any prompt.</summary>
    <Fact>
    Public Sub Database_CurrentOrMissing_AsksNothing()
        Dim count As Integer = Messages.Count
        Dim versions As Integer() = Ui(Function()
                                           Dim live As String = PS.databasepath
                                           Dim dv As New clsDatabaseVer
                                           Dim current As Integer = dv.DataBaseVer()
                                           dv.DatabaseInit()
                                           Try
                                               PS.databasepath = SettingsRoot & "/data/" & Unique("missing") & "/vncscan.mdb"
                                               dv.DatabaseInit()
                                               Return {current, dv.DataBaseVer()}
                                           Finally
                                               PS.databasepath = live
                                           End Try
                                       End Function)
        Assert.Equal({6, 0}, versions)
        Assert.Empty(NewMessages(count))
    End Sub

    ''' <summary>J03: the trial dialog of a later start counts the days from the first-run date kept under HKCU.</summary>
    <Fact>
    Public Sub TrialDialog_LaterStart_ShowsTheDaysLeftSinceTheFirstRun()
        Dim stored As String = CStr(Registry.CurrentUser.OpenSubKey(Impersonate.i2).GetValue("DriverHashv131"))
        Assert.Equal(Today.Year & ":" & Today.Month & ":" & Today.Day, Decrypt(stored, ""))
        Dim text As String = Ui(Function()
                                    Dim dialog As New frmPleaseRegister
                                    dialog.Show()
                                    Return dialog.lblTimeLeft.Text
                                End Function)
        Assert.Matches("^You have (29|30) days left\.$", text)
        ' The dialog is answered "Continue the trial", which closes it and lets the program run on.
        WaitFor(Function() Not Application.OpenForms.OfType(Of frmPleaseRegister)().Any(Function(f) f.Visible))
        Assert.False(Registered)
        Assert.InRange(DaysLeft, 29, 30)
    End Sub

    ''' <summary>J03: 31 days after the first run the trial is over, for the dialog at start and for the hourly check.</summary>
    <Fact>
    Public Sub Trial_31DaysAfterTheFirstRun_IsExpired()
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(Impersonate.i2)
        Dim stored As Object = key.GetValue("DriverHashv131")
        Try
            Dim first As Date = Today.AddDays(-31)
            key.SetValue("DriverHashv131", Encrypt(first.Year & ":" & first.Month & ":" & first.Day, "vncscan"))
            Assert.True(CheckTime() < 1)
            Dim text As String = Ui(Function()
                                        Using dialog As New frmPleaseRegister
                                            CallPrivate(dialog, "frmPleaseRegister_Load", dialog, EventArgs.Empty)
                                            Return dialog.lblTimeLeft.Text
                                        End Using
                                    End Function)
            Assert.Equal("*** Expired ***", text)
        Finally
            key.SetValue("DriverHashv131", stored)
            CheckTime()
        End Try
        Assert.True(DaysLeft > 0)
    End Sub

    ''' <summary>J04: Help > Register keeps Unlock disabled for any name and serial, and stores nothing.</summary>
    <Fact>
    Public Sub Register_FromHelpMenu_AcceptsNoKey()
        Ui(Sub() MainForm.Help4.PerformClick())
        Dim reg As frmRegister = OpenForms(Of frmRegister)().Last(Function(f) f.Visible)
        Dim unlock As Boolean = Ui(Function()
                                       reg.txtName.Text = "Jane Doe"
                                       reg.txtSN.Text = Encrypt("JANE-0000-0123", "Jane Doe")
                                       Return reg.cmdUnlocl.Enabled
                                   End Function)
        Assert.False(unlock)
        Assert.Null(Registry.CurrentUser.OpenSubKey("SOFTWARE\VNCScan").GetValue("Name"))
        Ui(Sub()
               reg.cmdQuit.PerformClick()
               reg.Dispose()
           End Sub)
    End Sub

    ''' <summary>J03, J04: a stored name and serial leave the program a trial: the hourly check, the trial dialog and its Register choice refuse them.</summary>
    <Fact>
    Public Sub StoredNameAndSerial_LeaveTheProgramATrial()
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
        Dim count As Integer = Messages.Count
        Try
            key.SetValue("Name", "Jane Doe")
            key.SetValue("SN", "VNCS-1234-5678-9012")
            Ui(Sub() CallPrivate(MainForm, "tmReg_Expire", Nothing, Nothing))
            Assert.False(Registered)
            Dim text As String = Ui(Function()
                                        Using dialog As New frmPleaseRegister
                                            CallPrivate(dialog, "frmPleaseRegister_Load", dialog, EventArgs.Empty)
                                            dialog.R_Register.Checked = True
                                            dialog.txtName.Text = "Jane Doe"
                                            dialog.txtSN.Text = "VNCS-1234-5678-9012"
                                            CallPrivate(dialog, "cmdOK_Click", dialog, EventArgs.Empty)
                                            Return dialog.lblTimeLeft.Text
                                        End Using
                                    End Function)
            Assert.StartsWith("You have", text)
            Assert.Contains(NewMessages(count), Function(m) m.Contains("Invalid key or serial"))
        Finally
            key.DeleteValue("Name", False)
            key.DeleteValue("SN", False)
        End Try
        Assert.False(Registered)
    End Sub

    ''' <summary>J05: Tools > Options, OK, stores the options in the settings file.</summary>
    <Fact>
    Public Sub Options_OK_WritesTheSettingsFile()
        Dim switches As String = Unique("-j05")
        Ui(Sub() PS.BackupCount = "9")
        Dim opts As frmOptions = OpenOptions()
        Ui(Sub()
               opts.txtSwitches.Text = switches
               opts.cmdOK.PerformClick()
           End Sub)
        Assert.Equal(switches, PS.Switches)
        ' An option the user did not touch keeps its stored value.
        Assert.Equal("9", PS.BackupCount)
        Assert.Contains(switches, File.ReadAllText(PS.SettingsPath))
        Assert.False(Ui(Function() opts.Visible))
    End Sub

    ''' <summary>J05: a group moved up in the options' group order is stored with the lower SortRank and shown first.</summary>
    <Fact>
    Public Sub Options_GroupMovedUp_IsStoredWithALowerRank()
        Dim a As String = Unique("Order A"), b As String = Unique("Order B")
        Ui(Sub()
               GroupSettings.AddGroup(a)
               GroupSettings.AddGroup(b)
           End Sub)
        Dim sortSpecial As Boolean = PS.SortSpecial
        Dim opts As frmOptions = OpenOptions()
        ShowPane(opts, 4)
        Try
            Ui(Sub()
                   opts.chkSortGroups.Checked = True
                   opts.lstGroups.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = b).Selected = True
                   opts.cmdUp.PerformClick()
                   opts.cmdOK.PerformClick()
               End Sub)
            Assert.True(GroupSettings.SortRank(b) < GroupSettings.SortRank(a))
            ' The tree shows the groups in that order.
            Ui(Sub() MainForm.tbRefreshGroups.PerformClick())
            Dim order As List(Of String) = Ui(Function() MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList())
            Assert.True(order.IndexOf(b) < order.IndexOf(a))
        Finally
            PS.SortSpecial = sortSpecial
        End Try
    End Sub

    ''' <summary>J06: a cancelled folder dialog changes nothing; moving the data root with "copy" copies the data, points the settings and the registry at the new root and asks for a restart.</summary>
    <Fact>
    Public Sub DataRoot_MovedWithCopy_TheNewRootHoldsTheDataAndIsRecorded()
        Dim oldRoot As String = SettingsRoot
        Dim oldDb As String = PS.databasepath
        Dim newRoot As String = Path.Combine(Path.GetDirectoryName(oldRoot), Unique("moved"))
        Directory.CreateDirectory(newRoot)
        Dim opts As frmOptions = Ui(Function()
                                        Dim f As New frmOptions
                                        f.Show()
                                        Return f
                                    End Function)
        WaitFor(Function() opts.cmdApply.Enabled)
        ShowPane(opts, 0)
        Dim choice As String = "Cancel"
        FormHandler = Function(f)
                          Dim dialog As FolderBrowserDialog = TryCast(f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f), FolderBrowserDialog)
                          If dialog Is Nothing Then Return False
                          If choice = "OK" Then dialog.SelectedPath = newRoot
                          FindButton(f, choice).PerformClick()
                          Return True
                      End Function
        Try
            ' A cancelled folder dialog changes nothing.
            Ui(Sub() opts.cmdChangeRootPath.PerformClick())
            Assert.False(opts.LocationsChanged)
            choice = "OK"
            Answers.Enqueue("Yes")
            Ui(Sub() opts.cmdChangeRootPath.PerformClick())
            Assert.True(opts.LocationsChanged)
            Assert.Equal(New FileInfo(oldDb).Length, New FileInfo(newRoot & "\data\vncscan.mdb").Length)
            Dim moved As New clsXML.Settings("VNCScan", newRoot & "\data\" & Environment.MachineName & "-" & Environment.UserName & "-settings.xml")
            Assert.Equal(newRoot & "\data\vncscan.mdb", moved.GetSettingStr("VNCScan_Options", "databasepath"))
            Assert.Equal(newRoot, CStr(Registry.CurrentUser.OpenSubKey("SOFTWARE\VNCScan").GetValue("SettingsDataPath")))
            Assert.Contains("xcopy.exe /e", File.ReadAllText(Path.Combine(State, "commands.log")))
        Finally
            FormHandler = Nothing
            Ui(Sub()
                   PS.SettingsRoot = oldRoot
                   PS.databasepath = oldDb
                   SettingsRoot = oldRoot
                   ScriptsRoot = oldRoot & "\jobs"
                   GroupsPath = PS.GroupsPath
                   GroupSettings = New VNCScanSettings.clsGroupSettings
                   opts.Dispose()
               End Sub)
        End Try
    End Sub

    ''' <summary>J07: the options' test mail, with the server saved, reaches the mail server.</summary>
    <Fact>
    Public Sub TestMail_FromOptions_ReachesTheMailServer()
        Dim address As String = Unique("j07") & "@example.com"
        Dim saved As String() = {PS.SMTPServer, PS.SMTPPort, PS.FromAddress}
        Dim count As Integer = Messages.Count
        Dim opts As frmOptions = OpenOptions()
        ShowPane(opts, 2)
        Try
            Ui(Sub()
                   opts.txtSMTP.Text = "127.0.0.1"
                   opts.txtSMTPPort.Text = "2525"
                   opts.txtEmailAddress.Text = address
                   opts.chkSMTPSSL.Checked = False
                   opts.cmdApply.PerformClick()
                   opts.cmdTest.PerformClick()
               End Sub)
            Assert.Contains(NewMessages(count), Function(m) m.Contains("Test email has been sent"))
            Dim mails As String = Path.Combine(State, "smtp", "mail", "new")
            WaitFor(Function() Directory.Exists(mails) AndAlso Directory.GetFiles(mails).Any(Function(m) File.ReadAllText(m).Contains(address)))
        Finally
            PS.SMTPServer = saved(0)
            PS.SMTPPort = saved(1)
            PS.FromAddress = saved(2)
            CancelOptions(opts)
        End Try
    End Sub

    ''' <summary>J08: choosing psexec in the options without psexec.exe opens the download, which fails at the placeholder address and says so.</summary>
    <Fact>
    Public Sub PsExec_ChosenInOptions_TheDownloadFailsAndSaysSo()
        Dim psexec As String = Path.Combine(Application.StartupPath, "psexec.exe")
        Assert.False(File.Exists(psexec))
        Dim opts As frmOptions = OpenOptions()
        Dim count As Integer = Messages.Count
        Try
            Ui(Sub() opts.cmbScriptEngine.SelectedIndex = 1)
            Dim download As frmDownloadpsexec = OpenForms(Of frmDownloadpsexec)().Last(Function(f) f.Visible)
            Ui(Sub() FindButton(download.Wizard1, "&Next >").PerformClick())
            WaitFor(Function() Messages.Count > count, 60)
            Assert.Contains("WebException", Messages(count))
            Assert.Contains("Downloading file...", Ui(Function() download.lststatus.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()))
            Assert.False(File.Exists(psexec))
            Ui(Sub() download.Close())
        Finally
            Ui(Sub() opts.cmbScriptEngine.SelectedIndex = 0)
            CancelOptions(opts)
        End Try
        Assert.Equal("beyondexecv2.exe", PS.ScriptEngine)
    End Sub

    ''' <summary>J09: Help > About shows the trial and its days left.</summary>
    <Fact>
    Public Sub About_FromHelpMenu_ShowsTheTrial()
        Ui(Sub() MainForm.Help6.PerformClick())
        Dim about As frmAbout = OpenForms(Of frmAbout)().Last()
        Assert.Equal("* Trial Version *", Ui(Function() about.lblRegName.Text))
        Assert.Equal(DaysLeft & " days left in trial", Ui(Function() about.lblupdates.Text))
        Ui(Sub() about.cmdClose.PerformClick())
        Assert.True(about.IsDisposed)
    End Sub

    ''' <summary>J10: Help > Contents reports the help site when no browser opens; a node that is no group shows the page panel.</summary>
    <Fact>
    Public Sub Help_ContentsAndThePagePanel()
        Dim count As Integer = Messages.Count
        Ui(Sub() MainForm.Help3.PerformClick())
        Assert.Contains(NewMessages(count), Function(m) m.Contains("Could not open the help file.  Please visit http://www.product.example"))
        Ui(Sub() MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0))
        Assert.True(Ui(Function() MainForm.MainBrowser.Visible AndAlso Not MainForm.lstClients.Visible))
        Ui(Sub() MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0).Nodes(0))
        Assert.True(Ui(Function() MainForm.lstClients.Visible AndAlso Not MainForm.MainBrowser.Visible))
    End Sub

    ''' <summary>J11: Help > Check for Updates tells of the upgrade period, then of the downloads page.</summary>
    <Fact>
    Public Sub Updates_FromHelpMenu_TellOfTheUpgradePeriod()
        Dim count As Integer = Messages.Count
        Ui(Sub() MainForm.Help5.PerformClick())
        Dim shown As List(Of String) = NewMessages(count)
        Assert.Contains(shown, Function(m) m.Contains("Your free upgrade period has expired"))
        Assert.Contains(shown, Function(m) m.Contains("Could not open the version file.  Please visit http://www.product.example"))
    End Sub

    ''' <summary>J11: the automatic check announces a newer version from the update server once, and waits a day before asking again.</summary>
    <Fact>
    Public Sub UpdateCheck_NewerVersionOnTheServer_IsAnnouncedOnce()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        Dim served As Integer = 0
        Dim server As New Threading.Thread(Sub()
                                               Try
                                                   Do
                                                       Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), s As Net.Sockets.NetworkStream = client.GetStream()
                                                           Dim buffer(4095) As Byte
                                                           s.Read(buffer, 0, buffer.Length)
                                                           Dim reply As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: 4" & vbCrLf & vbCrLf & "99.0")
                                                           s.Write(reply, 0, reply.Length)
                                                           Threading.Interlocked.Increment(served)
                                                       End Using
                                                   Loop
                                               Catch ex As Exception
                                               End Try
                                           End Sub)
        server.IsBackground = True
        server.Start()
        Dim m1 As Type = GetType(frmMain).Assembly.GetType("EldaRix.Module1")
        Dim url As FieldInfo = m1.GetField("UpdateCheckUrl", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim notified As FieldInfo = m1.GetField("NotifiedOfUpdates", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim oldUrl As Object = url.GetValue(Nothing)
        Dim count As Integer = Messages.Count
        Try
            url.SetValue(Nothing, "http://127.0.0.1:" & port & "/version.txt")
            notified.SetValue(Nothing, False)
            PS.NextUpdate = ""
            PS.ShowUpdateNotice = True
            Ui(Sub() CheckForUpdate())
            Ui(Sub() CheckForUpdate())
            Assert.Equal(1, NewMessages(count).Where(Function(m) m.Contains("A new version (99.0) is available.")).Count())
            Assert.Equal(1, served)
            Assert.True(CDate(PS.NextUpdate) > Now.AddHours(23))
        Finally
            url.SetValue(Nothing, oldUrl)
            notified.SetValue(Nothing, False)
            PS.NextUpdate = ""
            listener.Stop()
        End Try
    End Sub

    ''' <summary>J12: Troubleshooting > Logging Enabled writes the debug log, View Debug Log opens it in notepad, and a second click turns it off.</summary>
    <Fact>
    Public Sub DebugLog_TurnedOnViewedAndOff()
        Dim marker As String = SettingsRoot & "\data\debug.true"
        If File.Exists(marker) Then Ui(Sub() MainForm.LoggingEnabledToolStripMenuItem.PerformClick())
        Dim log As String = SettingsRoot & "\data\" & Now.Year & "." & Now.Month & "." & Now.Day & ".log"
        Ui(Sub() MainForm.LoggingEnabledToolStripMenuItem.PerformClick())
        Assert.True(File.Exists(marker))
        Assert.True(ShouldDebug AndAlso Ui(Function() MainForm.LoggingEnabledToolStripMenuItem.Checked))
        Assert.Contains("Debugging enabled per user request", File.ReadAllText(log))
        Ui(Sub() MainForm.ViewDebugLogToolStripMenuItem.PerformClick())
        Dim commands As String = Path.Combine(State, "commands.log")
        WaitFor(Function() File.Exists(commands) AndAlso File.ReadAllText(commands).Contains("notepad.exe " & log))
        Ui(Sub() MainForm.LoggingEnabledToolStripMenuItem.PerformClick())
        Assert.False(File.Exists(marker) OrElse ShouldDebug)
    End Sub

    ''' <summary>J13: View > Transparency sets the window's opacity.</summary>
    <Fact>
    Public Sub Transparency_Levels_SetTheOpacity()
        Ui(Sub() MainForm.Level3ToolStripMenuItem.PerformClick())
        Assert.Equal(0.5, Ui(Function() MainForm.Opacity), 2)
        Ui(Sub() MainForm.Level1ToolStripMenuItem.PerformClick())
        Assert.Equal(1.0, Ui(Function() MainForm.Opacity), 2)
    End Sub

    ''' <summary>J14: View > Send to Task Tray hides the window behind a tray icon whose menu lists the groups and their computers; Restore brings it back.</summary>
    <Fact>
    Public Sub Tray_SendAndRestore()
        Dim group As String = Unique("Tray"), host As String = Unique("pc-tray")
        Ui(Sub()
               GroupSettings.AddGroup(group)
               gComputer.AddNewComputer(host, group, "127.0.0.1")
           End Sub)
        Try
            Ui(Sub() MainForm.View6.PerformClick())
            Assert.True(Ui(Function() MainForm.TrayIcon.Visible AndAlso Not MainForm.Visible))
            Dim computers As List(Of String) = Ui(Function() MainForm.Task4.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = group).MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToList())
            Assert.Equal({host}, computers)
            Ui(Sub() MainForm.Task1.PerformClick())
            Assert.True(Ui(Function() MainForm.Visible AndAlso Not MainForm.TrayIcon.Visible))
        Finally
            Ui(Sub()
                   MainForm.Show()
                   MainForm.WindowState = FormWindowState.Normal
               End Sub)
        End Try
    End Sub

    ''' <summary>J15: Tools > Save Managed List Layout keeps the column widths, which the start puts back.</summary>
    <Fact>
    Public Sub ListLayout_Saved_IsRestoredAtStart()
        Dim width As Integer = Ui(Function() MainForm.ColumnHeader7.Width)
        Try
            Ui(Sub()
                   MainForm.ColumnHeader7.Width = 211
                   MainForm.SaveManagedListStateToolStripMenuItem.PerformClick()
                   MainForm.ColumnHeader7.Width = 40
                   CallPrivate(MainForm, "RestoreListViewSettings")
               End Sub)
            Assert.Equal(211, Ui(Function() MainForm.ColumnHeader7.Width))
        Finally
            Ui(Sub() MainForm.ColumnHeader7.Width = width)
        End Try
    End Sub

    ''' <summary>J16: the temp-cleaning timer deletes .cmd/.bat/.tmp files beside the program, keeps others, and records the window size.</summary>
    <Fact>
    Public Sub CleanTemp_Tick_DeletesScriptsAndKeepsOtherFiles()
        Dim name As String = Path.Combine(Application.StartupPath, Unique("j16"))
        For Each ext As String In {".cmd", ".bat", ".tmp", ".txt"}
            File.WriteAllText(name & ext, "x")
        Next
        Try
            Ui(Sub() PS.Window_Width = 0)
            FireTimer("CleanTempTimer", Function() Not File.Exists(name & ".cmd") AndAlso Not File.Exists(name & ".bat") AndAlso Not File.Exists(name & ".tmp"))
            Assert.True(File.Exists(name & ".txt"))
            Assert.Equal(Ui(Function() MainForm.Width), CInt(PS.Window_Width))
        Finally
            File.Delete(name & ".txt")
        End Try
    End Sub

    ''' <summary>J17: the backup timer copies the database to a dated file, once a day.</summary>
    <Fact>
    Public Sub Backup_Tick_CopiesTheDatabaseOncePerDay()
        Dim backup As String = SettingsRoot & "\data\vncscan." & Now.Year & "." & Now.Month & "." & Now.Day & ".mdb"
        File.Delete(backup)
        FireTimer("BackupTimer", Function() File.Exists(backup))
        Assert.Equal(New FileInfo(PS.databasepath).Length, New FileInfo(backup).Length)
        File.WriteAllText(backup, "today's copy")
        Dim until As Date = Now.AddSeconds(1)
        FireTimer("BackupTimer", Function() Now > until)
        Assert.Equal("today's copy", File.ReadAllText(backup))
    End Sub

    ''' <summary>
    ''' J18: File > Exit saves the list layout and the window state, then ends the program. The exit ends the
    ''' process, so it runs in a test run of its own, with a home of its own.
    ''' </summary>
    <Fact>
    Public Sub Exit_FromFileMenu_SavesLayoutAndWindowStateThenEnds()
        If Environment.GetEnvironmentVariable("ELDARIX_EXIT_RUN") = "1" Then
            Ui(Sub()
                   MainForm.ColumnHeader7.Width = 177
                   PS.WindowState = "unsaved"
               End Sub)
            UiPost(Sub() MainForm.File3.PerformClick())
            Threading.Thread.Sleep(20000)
            Throw New Xunit.Sdk.XunitException("The program did not end")
        End If
        Dim home As String = Path.Combine(Path.GetTempPath(), Unique("eldarix-exit"))
        Directory.CreateDirectory(home)
        ' This run's own list settings (saved every minute to the same file) stay out of the way meanwhile.
        Ui(Sub() MainForm.tmrClock.Stop())
        Try
            Dim runner As String = Path.Combine(Path.GetDirectoryName(GetType(ProgramJobsTests).Assembly.Location), "xunit.console.exe")
            Dim psi As New ProcessStartInfo("mono", """" & runner & """ """ & GetType(ProgramJobsTests).Assembly.Location & """ -noshadow -noappdomain -method " & GetType(ProgramJobsTests).FullName & "." & NameOf(Exit_FromFileMenu_SavesLayoutAndWindowStateThenEnds))
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.EnvironmentVariables("ELDARIX_EXIT_RUN") = "1"
            psi.EnvironmentVariables("HOME") = home
            Using p As Process = Process.Start(psi)
                p.BeginOutputReadLine()
                Assert.True(p.WaitForExit(150000))
                Assert.Equal(0, p.ExitCode)
            End Using
            Dim settings As String = Directory.GetFiles(Path.Combine(home, "VNCScan", "data"), "*-settings.xml").Single()
            Assert.Equal("0", New clsXML.Settings("VNCScan", settings).GetSettingStr("VNCScan_Options", "WindowState"))
            Using s As Stream = File.OpenRead(Path.Combine(Application.StartupPath, "ListViewSettings.config")), lv As New ListView
                Dim saved As SaveListView.ListViewSettings = CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(s), SaveListView.ListViewSettings)
                For i As Integer = 1 To 13
                    lv.Columns.Add("c" & i)
                Next
                saved.RestoreFormat(lv)
                Assert.Equal(177, lv.Columns(6).Width)
            End Using
        Finally
            Ui(Sub() MainForm.tmrClock.Start())
            Directory.Delete(home, True)
        End Try
    End Sub

    ''' <summary>J19: Help > Contact Support keeps the user's address in the settings and reports that the note could not be mailed.</summary>
    <Fact>
    Public Sub ContactSupport_FromHelpMenu_KeepsTheAddressAndReportsTheMailFailure()
        Dim address As String = Unique("j19") & "@example.com"
        Dim count As Integer = Messages.Count
        Ui(Sub() MainForm.Help1.PerformClick())
        Dim note As frmSendNote = OpenForms(Of frmSendNote)().Last(Function(f) f.Visible)
        Ui(Sub()
               note.txtEmailAddress.Text = address
               note.txtNote.Text = "The list is empty after the upgrade."
               note.cmdSend.PerformClick()
           End Sub)
        Assert.Equal(address, New clsXML.Settings("VNCScan", SettingsPath).GetSettingStr("VNCScan_Options", "Email"))
        Assert.Contains(NewMessages(count), Function(m) m.Contains("Could not send email"))
        Ui(Sub() note.Dispose())
    End Sub
End Class
