Imports EldaRix
Imports Xunit

''' <summary>
''' Forms, each opened the way the program opens it.
''' </summary>
Public Class FormsTests
    ''' <summary>A new group with the given computers (addresses 127.0.0.x), shown in the main window with them selected.</summary>
    Private Shared Function GroupWithSelected(ByVal prefix As String, ByVal ParamArray hosts As String()) As String
        Dim group As String = prefix & " " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Ui(Sub()
               GroupSettings.AddGroup(group)
               For i As Integer = 0 To hosts.Length - 1
                   gComputer.AddNewComputer(hosts(i), group, "127.0.0." & (i + 1))
               Next
           End Sub)
        ShowAndSelect(group, hosts)
        Return group
    End Function

    ''' <summary>J46, J47: the quick maintenance log writes an entry that the computer's properties list.</summary>
    <Fact>
    Public Sub NewEntry_FromQuickMaintenanceLog_IsListedInTheComputersLog()
        Dim host As String = Unique("pc-log")
        GroupWithSelected("Log", host)
        Ui(Sub() MainForm.QuickMaintenanceLogToolStripMenuItem.PerformClick())
        Dim entry As frmNewEntry = OpenForms(Of frmNewEntry)().Last()
        Ui(Sub()
               entry.txtSubject.Text = "Replaced the disk"
               entry.txtEntry.Text = "new SSD"
               entry.cmdSave.PerformClick()
           End Sub)
        Assert.True(entry.IsDisposed)
        Ui(Sub() MainForm.Clients13.PerformClick())
        Dim props As frmComputerProperties = OpenForms(Of frmComputerProperties)().Single(Function(f) f.ComputerName = host)
        WaitFor(Function() props.lstMaintLogs.Items.Count = 1)
        Assert.Equal("Replaced the disk", Ui(Function() props.lstMaintLogs.Items(0).SubItems(2).Text))
        Ui(Sub() props.Close())
    End Sub

    ''' <summary>J106: a company made with frmCompanyInfo is listed by the company manager.</summary>
    <Fact>
    Public Sub CompanyInfo_NewCompany_IsListedByTheCompanyManager()
        Dim company As String = Unique("Company")
        Ui(Sub() MainForm.Tools2.PerformClick())
        Dim manager As frmCompanyManager = OpenForms(Of frmCompanyManager)().Last()
        Ui(Sub() manager.cmdNewCompany.PerformClick())
        Ui(Sub()
               Dim info As frmCompanyInfo = OpenForms(Of frmCompanyInfo)().Last()
               info.txtCompanyName.Text = company
               info.txtTelephone.Text = "555-0100"
               info.cmdOK.PerformClick()
           End Sub)
        Assert.Contains(company, Ui(Function() manager.cmbCompany.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()))
        ' A second company of the same name is refused and the form stays open.
        Ui(Sub() manager.cmdNewCompany.PerformClick())
        Dim again As frmCompanyInfo = OpenForms(Of frmCompanyInfo)().Last()
        Ui(Sub()
               again.txtCompanyName.Text = company
               again.cmdOK.PerformClick()
           End Sub)
        WaitFor(Function() Messages.Any(Function(m) m.Contains("The company " & company & " already exists")))
        Assert.True(Ui(Function() again.Visible))
        Ui(Sub()
               again.Close()
               manager.Close()
           End Sub)
    End Sub

    ''' <summary>J43: frmComment, opened for two selected computers, sets the comment of both; Cancel sets none.</summary>
    <Fact>
    Public Sub Comment_ForTwoSelectedComputers_IsStoredForBoth()
        Dim a As String = Unique("pc-com"), b As String = Unique("pc-com")
        Dim group As String = GroupWithSelected("Comment", a, b)
        For Each button As String In {"OK", "Cancel"}
            Dim text As String = button & " pressed"
            FormHandler = Function(f)
                              Dim c As frmComment = TryCast(f, frmComment)
                              If c Is Nothing Then Return False
                              c.txtComment.Text = text
                              If button = "OK" Then c.cmdOK.PerformClick() Else c.cmdCancel.PerformClick()
                              Return True
                          End Function
            Try
                Ui(Sub() MainForm.SetComputerCommentToolStripMenuItem.PerformClick())
            Finally
                FormHandler = Nothing
            End Try
        Next
        Assert.Equal("OK pressed", Ui(Function() gComputer.Comments(a, group)))
        Assert.Equal("OK pressed", Ui(Function() gComputer.Comments(b, group)))
    End Sub

    ''' <summary>J31: the properties of an existing computer show its stored values; OK stores an edit.</summary>
    <Fact>
    Public Sub ComputerProperties_OfAnExistingComputer_ShowsAndStoresItsValues()
        Dim host As String = Unique("pc-prop")
        Dim group As String = GroupWithSelected("Props", host)
        Ui(Sub()
               gComputer.Comments(host, group) = "rack 4"
               gComputer.Mac(host, group) = "00-11-22-33-44-55"
               gComputer.Location(host, group) = "basement"
           End Sub)
        Ui(Sub() MainForm.Clients13.PerformClick())
        Dim props As frmComputerProperties = OpenForms(Of frmComputerProperties)().Single(Function(f) f.ComputerName = host)
        WaitFor(Function() props.txtLocation.Text = "basement")
        Assert.Equal({"rack 4", "00-11-22-33-44-55", "127.0.0.1"}, Ui(Function() {props.txtComment.Text, props.txtMAC.Text, props.IP1.Value}))
        Ui(Sub()
               props.txtComment.Text = "rack 5"
               props.txtLocation.Text = "first floor"
               props.cmdOK.PerformClick()
           End Sub)
        Assert.Equal({"rack 5", "first floor", "00-11-22-33-44-55"}, Ui(Function() {gComputer.Comments(host, group), gComputer.Location(host, group), gComputer.Mac(host, group)}))
    End Sub

    ''' <summary>J31: a new host name renames the computer on OK; its VNC password is stored encrypted and shown
    ''' again when the properties are reopened.</summary>
    <Fact>
    Public Sub ComputerProperties_NewHostNameAndPassword_RenameAndReopen()
        Dim host As String = Unique("pc-old"), renamed As String = Unique("pc-new")
        Dim group As String = GroupWithSelected("Rename", host)
        Ui(Sub() gComputer.Location(host, group) = "hall")
        Ui(Sub() MainForm.Clients13.PerformClick())
        Dim props As frmComputerProperties = OpenForms(Of frmComputerProperties)().Single(Function(f) f.ComputerName = host)
        WaitFor(Function() props.txtLocation.Text = "hall" AndAlso Not props.UseWaitCursor)
        Ui(Sub()
               props.txtHostName.Text = renamed
               props.txtPassword.Text = "vnc-secret"
               props.cmdOK.PerformClick()
           End Sub)
        Assert.Equal({renamed}, Ui(Function() GroupSettings.GetComputerNames_AL(group).Cast(Of String)().ToArray()))
        Assert.NotEqual("vnc-secret", Ui(Function() gComputer.Password(renamed, group)))
        WaitFor(Function() MainForm.lstClients.Items.Count = 1 AndAlso MainForm.lstClients.Items(0).Text = renamed)
        Ui(Sub()
               MainForm.lstClients.Items(0).Selected = True
               MainForm.Clients13.PerformClick()
           End Sub)
        Dim again As frmComputerProperties = OpenForms(Of frmComputerProperties)().Single(Function(f) f.ComputerName = renamed)
        WaitFor(Function() again.txtPassword.Text = "vnc-secret")
        Ui(Sub() again.Close())
    End Sub

    ''' <summary>J34: frmImportCSV imports a three-line file into the chosen group.</summary>
    <Fact>
    Public Sub ImportCSV_ThreeLineFile_AddsThreeComputersToTheGroup()
        Dim group As String = GroupWithSelected("CSV")
        ' A name without an address is resolved through DNS.
        Dim names As String() = {Unique("pc-csv"), Unique("pc-csv"), "localhost"}
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(file, {names(0) & ",127.0.0.11", """" & names(1) & """,127.0.0.12", names(2)})
        Ui(Sub() MainForm.Tools1_1.PerformClick())
        Dim import As frmImportCSV = OpenForms(Of frmImportCSV)().Last()
        Ui(Sub()
               import.txtFileName.Text = file
               import.cmbGroups.SelectedItem = group
               import.cmdOK.PerformClick()
           End Sub)
        WaitFor(Function() import.IsDisposed)
        Dim stored = Ui(Function() GroupSettings.GetComputerNames_AL(group).Cast(Of String)().OrderBy(Function(s) s).ToArray())
        Assert.Equal(names.OrderBy(Function(s) s).ToArray(), stored)
        Assert.Equal({"127.0.0.12", "127.0.0.1"}, Ui(Function() {gComputer.IPAddress(names(1), group), gComputer.IPAddress("localhost", group)}))
        Assert.Equal({True, False}, Ui(Function() {gComputer.UseIP(names(1), group), gComputer.UseIP("localhost", group)}))
        WaitFor(Function() MainForm.lstClients.Items.Count = 3)
    End Sub

    ''' <summary>J100: a profile saved in frmDeployEditor, its registry file begun with the header, is listed by frmSelectProfile.</summary>
    <Fact>
    Public Sub DeployEditor_SavedProfile_IsListedBySelectProfile()
        Dim profile As String = Unique("Profile")
        ' The push kit (its common files go into every profile), as set in the options.
        Dim kit As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("FastPush"), "vnc7")
        IO.Directory.CreateDirectory(IO.Path.Combine(kit, "common"))
        IO.File.WriteAllText(IO.Path.Combine(kit, "common", "winvnc.exe"), "server")
        Ui(Sub() EldaRix.PS.PushPath = IO.Path.Combine(kit, "vnc7.cmd"))
        Ui(Sub() MainForm.VNCDeploymentToolToolStripMenuItem.PerformClick())
        Dim chooser As frmSelectProfile = OpenForms(Of frmSelectProfile)().Last()
        Ui(Sub() chooser.cmdNewProfile.PerformClick())
        Dim editor As frmDeployEditor = OpenForms(Of frmDeployEditor)().Last()
        Ui(Sub()
               editor.txtProfileName.Text = profile
               editor.txtPassword.Text = "secret"
               editor.CmdSave.PerformClick()
           End Sub)
        WaitFor(Function() editor.IsDisposed)
        Assert.True(IO.File.Exists(IO.Path.Combine(EldaRix.PS.ProfilePath, profile, "winvnc.exe")))
        Assert.Equal("REGEDIT4", IO.File.ReadLines(IO.Path.Combine(EldaRix.PS.ProfilePath, profile, "settings.reg")).First())
        Assert.Contains(profile, Ui(Function() chooser.lstProfiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()))
        Ui(Sub() chooser.Close())
    End Sub
End Class
