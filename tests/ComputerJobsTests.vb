Imports EldaRix
Imports Xunit

''' <summary>
''' J30–J52: computer records, import, export and search, each from the main window's trigger.
''' (J31, J34, J43, J46 through their triggers are in FormsTests.)
''' </summary>
Public Class ComputerJobsTests
    ''' <summary>A new group holding hosts (name, address pairs), selected in the tree as a click does.</summary>
    Private Shared Function ShowGroup(ByVal prefix As String, ByVal ParamArray hosts As String()) As String
        Dim group As String = Unique(prefix)
        Ui(Sub()
               GroupSettings.AddGroup(group)
               For i As Integer = 0 To hosts.Length - 2 Step 2
                   gComputer.AddNewComputer(hosts(i), group, hosts(i + 1))
               Next
               MainForm.FillScanNames()
           End Sub)
        Ui(Sub() MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = group))
        WaitFor(Function() MainForm.lstClients.Items.Count = hosts.Length \ 2)
        Return group
    End Function

    Private Shared Sub SelectRows(ByVal ParamArray names As String())
        Ui(Sub()
               For Each item As ListViewItem In MainForm.lstClients.Items
                   item.Selected = names.Contains(item.Text)
               Next
           End Sub)
    End Sub

    Private Shared Function ListedNames() As String()
        Return Ui(Function() MainForm.lstClients.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
    End Function

    Private Shared Function StateFile(ByVal name As String) As String
        Dim p As String = IO.Path.Combine(Environment.GetEnvironmentVariable("ELDARIX_STUBS_STATE"), name)
        Return If(IO.File.Exists(p), IO.File.ReadAllText(p), "")
    End Function

    ''' <summary>Raises a control's event as user input does (OnColumnClick, OnKeyUp, …).</summary>
    Private Shared Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        Ui(Sub() control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {args}))
    End Sub

    ''' <summary>This machine's first IPv4 address on an adapter with a MAC address, with that MAC ("AA-BB-…"); Nothing without one.</summary>
    Private Shared Function OwnAddress() As String()
        For Each nic In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            Dim mac As Byte() = nic.GetPhysicalAddress().GetAddressBytes()
            If mac.Length <> 6 OrElse mac.All(Function(b) b = 0) Then Continue For
            For Each ua In nic.GetIPProperties().UnicastAddresses
                If ua.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return {ua.Address.ToString(), String.Join("-", mac.Select(Function(b) b.ToString("X2")))}
            Next
        Next
        Return Nothing
    End Function

    Private Shared Function ButtonIn(ByVal parent As Control, ByVal text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return CType(c, Button)
            Dim found As Button = ButtonIn(c, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>J30: Add Computer… of the group menu stores the new computer, and the list shows it.</summary>
    <Fact>
    Public Sub J30_AddComputer_IsStoredAndListed()
        Dim group As String = ShowGroup("J30")
        Dim host As String = Unique("pc-new")
        Ui(Sub() MainForm.Groups5.PerformClick())
        Ui(Sub()
               Dim props As frmComputerProperties = OpenForms(Of frmComputerProperties)().Single(Function(f) f.Text = "New Computer for " & group)
               props.txtHostName.Text = host
               props.IP1.Value = "127.0.0.30"
               props.cmdOK.PerformClick()
           End Sub)
        WaitFor(Function() MainForm.lstClients.Items.Count = 1)
        Assert.Equal({host}, ListedNames())
        Assert.Equal("127.0.0.30", Ui(Function() gComputer.IPAddress(host, group)))
    End Sub

    ''' <summary>J32: the directory picker adds the picked computer with its directory description.</summary>
    <Fact>
    Public Sub J32_AddFromDirectoryPicker_StoresThePickedComputer()
        Dim group As String = ShowGroup("J32")
        FormHandler = Function(f)
                          If Not TypeOf f Is CubicOrange.Windows.Forms.ActiveDirectory.DirectoryObjectPickerDialog Then Return False
                          f.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "WS-RECEPTION").Selected = True
                          CType(f.AcceptButton, Button).PerformClick()
                          Return True
                      End Function
        Try
            Ui(Sub() MainForm.ActiveDirectoryPickerToolStripMenuItem.PerformClick())
        Finally
            FormHandler = Nothing
        End Try
        WaitFor(Function() MainForm.lstClients.Items.Count = 1)
        Assert.Equal({"WS-RECEPTION"}, ListedNames())
        Assert.Equal("Front desk", Ui(Function() gComputer.Comments("WS-RECEPTION", group)))
    End Sub

    ''' <summary>J33: the directory import wizard fetches the domain's computers and stores them with their descriptions,
    ''' also when "resolve" finds no address.</summary>
    <Fact>
    Public Sub J33_ImportFromDirectory_StoresTheDomainsComputers()
        Dim group As String = ShowGroup("J33")
        Ui(Sub() MainForm.Tools1_4.PerformClick())
        Dim wizard As frmImportAD = OpenForms(Of frmImportAD)().Single()
        Ui(Sub()
               wizard.txtDomainName.Text = "eldarix.test"
               wizard.chkResolve.Checked = True
               wizard.cmdApplyDomain.PerformClick()
           End Sub)
        WaitFor(Function() wizard.cmdApplyDomain.Text = "Fetch" AndAlso wizard.lstComputers.Items.Count = 3)
        Ui(Sub()
               ButtonIn(wizard, "&Next >").PerformClick()
               ButtonIn(wizard, "&Next >").PerformClick()
               ButtonIn(wizard, "&Finish").PerformClick()
               ButtonIn(wizard, "Close").PerformClick()
           End Sub)
        WaitFor(Function() MainForm.lstClients.Items.Count = 3)
        Assert.Equal({"0.0.0.0", "Accounts office, second floor", "5900"}, Ui(Function() {gComputer.IPAddress("WS-ACCOUNTS", group), gComputer.Comments("WS-ACCOUNTS", group), gComputer.PortNum("WS-ACCOUNTS", group)}))
        Assert.Equal("File server", Ui(Function() gComputer.Comments("SRV-FILES", group)))
    End Sub

    ''' <summary>J35: Import › From Tab-Delimited File stores the file's computers in the group, resolving a name without address.</summary>
    <Fact>
    Public Sub J35_ImportTabFile_StoresItsComputers()
        Dim group As String = ShowGroup("J35")
        Dim a As String = Unique("pc-tab"), b As String = "localhost"
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, a & vbTab & "127.0.0.35" & vbCrLf & b & vbCrLf)
        Ui(Sub() MainForm.Tools1_2.PerformClick())
        Ui(Sub()
               Dim import As frmImportTSV = OpenForms(Of frmImportTSV)().Single()
               import.txtFileName.Text = file
               import.cmbGroups.SelectedItem = group
               import.cmdOK.PerformClick()
           End Sub)
        WaitFor(Function() OpenForms(Of frmImportTSV)().Count = 0)
        WaitFor(Function() MainForm.lstClients.Items.Count = 2)
        Assert.Equal({"127.0.0.35", "127.0.0.1"}, Ui(Function() {gComputer.IPAddress(a, group), gComputer.IPAddress(b, group)}))
        Assert.True(Ui(Function() gComputer.UseIP(a, group)))
    End Sub

    ''' <summary>J36: the import wizard lists a folder's VNC connection files and stores the checked ones with their ports.</summary>
    <Fact>
    Public Sub J36_ImportWizard_StoresTheConnectionFilesComputers()
        Dim group As String = ShowGroup("J36")
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("vnc"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "office.vnc"), "[connection]" & vbCrLf & "host=127.0.0.36::5905" & vbCrLf)
        IO.File.WriteAllText(IO.Path.Combine(folder, "lab.vnc"), "[connection]" & vbCrLf & "host=localhost:2" & vbCrLf)
        Ui(Sub() MainForm.Tools1_3.PerformClick())
        Dim wizard As frmImportWizard = OpenForms(Of frmImportWizard)().Single()
        Ui(Sub()
               wizard.txtFolder.Text = folder
               wizard.cmdFind.PerformClick()
               wizard.cmbGroups.SelectedItem = group
               wizard.cmdImport.PerformClick()
               wizard.cmdClose.PerformClick()
           End Sub)
        WaitFor(Function() MainForm.lstClients.Items.Count = 2)
        Assert.Equal({"127.0.0.36", "5905"}, Ui(Function() {gComputer.IPAddress("office", group), gComputer.PortNum("office", group)}))
        Assert.Equal({"127.0.0.1", "5902"}, Ui(Function() {gComputer.IPAddress("localhost", group), gComputer.PortNum("localhost", group)}))
    End Sub

    ''' <summary>J37: an old groups.xml with its group file becomes a group and computers in the database.</summary>
    <Fact>
    Public Sub J37_ConvertGroupsXml_AddsGroupAndComputers()
        Dim group As String = Unique("J37")
        Dim host As String = Unique("pc-xml")
        Dim one As String = Unique("pc-one")
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("xml"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "groups.xml"), "<ApplicationSettings><Section Name=""" & group & """><Key Name=""StartIP"" Value=""127.0.0.1"" /><Key Name=""EndIP"" Value=""127.0.0.9"" /></Section></ApplicationSettings>")
        IO.File.WriteAllText(IO.Path.Combine(folder, group & ".xml"), "<ApplicationSettings><Section Name=""" & host & """><Key Name=""IPAddress"" Value=""127.0.0.37"" /><Key Name=""Comments"" Value=""old list"" /></Section><Section Name=""" & one & """><Key Name=""IPAddress"" Value=""127.0.0.38"" /></Section></ApplicationSettings>")
        Ui(Sub() MainForm.FromGroupsxmlFileToolStripMenuItem.PerformClick())
        Ui(Sub()
               Dim import As frmImportFromGroupsXML = OpenForms(Of frmImportFromGroupsXML)().Single()
               import.txtFilePath.Text = IO.Path.Combine(folder, "groups.xml")
               import.cmdImport.PerformClick()
           End Sub)
        WaitFor(Function() OpenForms(Of frmImportFromGroupsXML)().Count = 0)
        WaitFor(Function() MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().Any(Function(n) n.Text = group))
        Assert.Equal({"127.0.0.1", "127.0.0.9"}, Ui(Function() {GroupSettings.StartIP(group), GroupSettings.EndIP(group)}))
        Assert.Equal({"127.0.0.37", "old list"}, Ui(Function() {gComputer.IPAddress(host, group), gComputer.Comments(host, group)}))
        ' A computer with a single setting keeps it.
        Assert.Equal("127.0.0.38", Ui(Function() gComputer.IPAddress(one, group)))
    End Sub

    ''' <summary>J38: Export to HTML writes the group's computers as a table to the file chosen in the save dialog.</summary>
    <Fact>
    Public Sub J38_ExportHtml_WritesTheGroupAsATable()
        Dim host As String = Unique("pc-html")
        Dim group As String = ShowGroup("J38", host, "127.0.0.38")
        Ui(Sub() gComputer.Comments(host, group) = "<front desk>")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("export") & ".html")
        FormHandler = FileDialogAnswer(file)
        Try
            Ui(Sub() MainForm.Groups8.PerformClick())
        Finally
            FormHandler = Nothing
        End Try
        Dim html As String = IO.File.ReadAllText(file)
        Assert.Contains("<td>" & host & "</td><td>127.0.0.38</td>", html)
        Assert.Contains("<td>&lt;front desk&gt;</td>", html)
        Dim result As frmExport = OpenForms(Of frmExport)().Single()
        Assert.StartsWith("1 computer(s) of " & group, Ui(Function() result.lblStatus.Text))
        Ui(Sub() result.Close())
    End Sub

    ''' <summary>J39: Export to XML writes each selected computer's stored fields to the file chosen in the save dialog.</summary>
    <Fact>
    Public Sub J39_ExportXml_WritesTheSelectedComputers()
        Dim a As String = Unique("pc-xml"), b As String = Unique("pc-xml")
        Dim group As String = ShowGroup("J39", a, "127.0.0.39", b, "127.0.0.40")
        Ui(Sub() gComputer.Location(a, group) = "hall")
        SelectRows(a)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("export") & ".xml")
        FormHandler = FileDialogAnswer(file)
        Try
            Ui(Sub() MainForm.ExportComputersToolStripMenuItem.PerformClick())
        Finally
            FormHandler = Nothing
        End Try
        Dim xml As New clsXML.Settings("vncscan", file)
        Assert.Equal({a}, xml.GetSectionNames())
        Assert.Equal({"127.0.0.39", "hall", group}, {xml.GetSettingStr(a, "IPAddress"), xml.GetSettingStr(a, "Location"), xml.GetSettingStr(a, "GroupName")})
        WaitFor(Function() StateFile("commands.log").Contains(" explorer.exe "))
    End Sub

    ''' <summary>J40: Export to CSV writes the group's computers to export.csv beside the program.</summary>
    <Fact>
    Public Sub J40_ExportCsv_WritesTheGroupsComputers()
        Dim host As String = Unique("pc-csv")
        Dim group As String = ShowGroup("J40", host, "127.0.0.40")
        Ui(Sub() gComputer.Comments(host, group) = "desk, left")
        Ui(Sub() MainForm.Groups12.PerformClick())
        Dim lines As String() = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "export.csv"))
        Assert.Equal("HostName,IP Address,MAC Address,VNC,RDP,Comments,User,Location", lines(0))
        Assert.Equal(2, lines.Length)
        Assert.StartsWith(host & ",127.0.0.40,", lines(1))
        Assert.Contains(",desk left,", lines(1))
    End Sub

    ''' <summary>J41: Delete removes the selected computers from the group and the list.</summary>
    <Fact>
    Public Sub J41_Delete_RemovesTheSelectedComputers()
        Dim a As String = Unique("pc-del"), b As String = Unique("pc-del"), c As String = Unique("pc-keep")
        Dim group As String = ShowGroup("J41", a, "127.0.0.41", b, "127.0.0.42", c, "127.0.0.43")
        SelectRows(a, b)
        Ui(Sub() MainForm.Clients11.PerformClick())
        WaitFor(Function() MainForm.lstClients.Items.Count = 1)
        Assert.Equal({c}, Ui(Function() GroupSettings.GetComputerNames_AL(group).Cast(Of String)().ToArray()))
        Assert.Equal({c}, ListedNames())
    End Sub

    ''' <summary>J42: a cell edited in place and ended with Enter is stored for its column; an IP that is no address is
    ''' not; the Enter that ends an edit does not go on to connect (which would store a nameless computer here).</summary>
    <Fact>
    Public Sub J42_EditCellInPlace_StoresTheField()
        Dim host As String = Unique("pc-edit")
        Dim group As String = ShowGroup("J42", host, "127.0.0.44")
        Dim enter As New KeyEventArgs(Keys.Enter)
        Dim edit = Sub(column As Integer, text As String)
                       Dim editor As TextBox = Ui(Function()
                                                      Dim item As ListViewItem = MainForm.lstClients.Items(0)
                                                      item.Selected = True
                                                      MainForm.lstClients.StartEditing(item, column)
                                                      Return MainForm.lstClients.Parent.Controls.OfType(Of TextBox)().Single(Function(t) t.Visible)
                                                  End Function)
                       Ui(Sub() editor.Text = text)
                       ' The key goes down in the editor and comes up where the focus is then.
                       Raise(editor, "OnKeyDown", enter)
                       Raise(If(Ui(Function() editor.Visible), editor, CType(MainForm.lstClients, Control)), "OnKeyUp", enter)
                   End Sub
        edit(6, "under the desk")
        edit(12, "room 12")
        edit(1, "not an address")
        Assert.Equal("127.0.0.44", Ui(Function() gComputer.IPAddress(host, group)))
        edit(1, "127.0.0.45")
        Assert.Equal({"under the desk", "room 12", "127.0.0.45"}, Ui(Function() {gComputer.Comments(host, group), gComputer.Location(host, group), gComputer.IPAddress(host, group)}))
        edit(0, "")
        Assert.Equal({host}, Ui(Function() GroupSettings.GetComputerNames_AL(group).Cast(Of String)().ToArray()))
    End Sub

    ''' <summary>J44: Comment from Active Directory replaces the selected computers' comments with their directory descriptions.</summary>
    <Fact>
    Public Sub J44_CommentFromDirectory_StoresTheDescription()
        Dim group As String = ShowGroup("J44", "ws-accounts.eldarix.test", "127.0.0.44", "SRV-FILES", "127.0.0.45")
        Ui(Sub() gComputer.Comments("SRV-FILES", group) = "old")
        SelectRows("ws-accounts.eldarix.test", "SRV-FILES")
        Dim saved As String = Ui(Function() PS.DefaultDomainName)
        Try
            Ui(Sub()
                   PS.DefaultDomainName = "eldarix.test"
                   MainForm.RefreshCommentFromADToolStripMenuItem.PerformClick()
               End Sub)
        Finally
            Ui(Sub() PS.DefaultDomainName = saved)
        End Try
        Assert.Equal({"Accounts office, second floor", "File server"}, Ui(Function() {gComputer.Comments("ws-accounts.eldarix.test", group), gComputer.Comments("SRV-FILES", group)}))
    End Sub

    ''' <summary>J45: Update MAC Addresses stores the MAC found for this machine's address and keeps a stored MAC where none is found.</summary>
    <Fact>
    Public Sub J45_UpdateMacAddresses_StoresFoundAndKeepsUnknown()
        Dim own As String() = OwnAddress()
        Dim hosts As New List(Of String) From {"localhost", "127.0.0.1"}
        If own IsNot Nothing Then hosts.AddRange({own(0), own(0)})
        Dim group As String = ShowGroup("J45", hosts.ToArray())
        Ui(Sub() gComputer.Mac("localhost", group) = "0A-0B-0C-0D-0E-45")
        SelectRows(hosts.ToArray())
        Ui(Sub() MainForm.UpdateMACAddressesToolStripMenuItem.PerformClick())
        Dim resolver As frmResolveMACAddresses = OpenForms(Of frmResolveMACAddresses)().Single()
        WaitFor(Function() resolver.lstResults.Items.Cast(Of ListViewItem)().All(Function(i) i.SubItems(1).Text.Contains("-")))
        Ui(Sub() resolver.cmdClose.PerformClick())
        Assert.Equal("0A-0B-0C-0D-0E-45", Ui(Function() gComputer.Mac("localhost", group)))
        If own IsNot Nothing Then Assert.Equal(own(1), Ui(Function() gComputer.Mac(own(0), group)))
    End Sub

    ''' <summary>J47: the maintenance log viewer lists a computer's entries, deletes one and prints the rest through notepad.</summary>
    <Fact>
    Public Sub J47_LogViewer_ListsDeletesAndPrintsEntries()
        Dim host As String = Unique("pc-maint")
        Ui(Sub()
               Dim logs As New VNCScanSettings.MaintenanceLogs(host)
               logs.AddLog(host, "Disk replaced", "new SSD")
               logs.AddLog(host, "RAM added", "16 GB")
           End Sub)
        Ui(Sub() MainForm.Tools11.PerformClick())
        Dim viewer As frmLogViewer = OpenForms(Of frmLogViewer)().Single()
        Ui(Sub()
               viewer.lstComputers.SelectedItems.Clear()
               viewer.lstComputers.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = host).Selected = True
           End Sub)
        Raise(viewer.lstComputers, "OnClick", EventArgs.Empty)
        Assert.Equal({"Disk replaced", "RAM added"}, Ui(Function() viewer.lstLogs.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToArray()))
        Answers.Enqueue("Yes")
        Ui(Sub()
               viewer.lstLogs.Items(0).Selected = True
               viewer.DeleteLogEntryToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal({"RAM added"}, Ui(Function() viewer.lstLogs.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToArray()))
        Ui(Sub() viewer.PrintLogsToolStripMenuItem.PerformClick())
        Dim report As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "report.txt"))
        Assert.Contains("Subject: RAM added", report)
        Assert.DoesNotContain("Disk replaced", report)
        WaitFor(Function() StateFile("commands.log").Split(ControlChars.Lf).Any(Function(l) l.Contains(" notepad.exe ") AndAlso l.EndsWith("report.txt")))
        Ui(Sub() viewer.Close())
    End Sub

    ''' <summary>J48: a column header click sorts the list by that column; the address column sorts as addresses, and
    ''' after it the other columns still sort.</summary>
    <Fact>
    Public Sub J48_ColumnClick_SortsTheList()
        Dim group As String = ShowGroup("J48", "pc-b", "127.0.0.10", "pc-c", "127.0.0.9", "pc-a", "127.0.0.100")
        Ui(Sub() MainForm.View4.PerformClick())
        Raise(MainForm.lstClients, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"pc-c", "pc-b", "pc-a"}, ListedNames())
        Raise(MainForm.lstClients, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"pc-a", "pc-b", "pc-c"}, ListedNames())
        ' Once the address column has sorted, the other columns sort again.
        Raise(MainForm.lstClients, "OnColumnClick", New ColumnClickEventArgs(1))
        Raise(MainForm.lstClients, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"pc-a", "pc-b", "pc-c"}, ListedNames())
        ' A second click on the same column reverses the order, and a refresh keeps it.
        Raise(MainForm.lstClients, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"pc-c", "pc-b", "pc-a"}, ListedNames())
        Ui(Sub() MainForm.RefreshClients())
        Assert.Equal({"pc-c", "pc-b", "pc-a"}, ListedNames())
        Assert.Equal("0", Ui(Function() GroupSettings.LastSort(group)))
        Ui(Sub() MainForm.lstClients.ListViewItemSorter = Nothing)
    End Sub

    ''' <summary>J49: the View menu switches the list between icons, list and details, and keeps the choice.</summary>
    <Fact>
    Public Sub J49_ViewMenu_ChangesTheListView()
        Ui(Sub() MainForm.View3.PerformClick())
        Assert.Equal({View.List.ToString(), CInt(View.List).ToString()}, Ui(Function() {MainForm.lstClients.View.ToString(), PS.LastView}))
        Assert.True(Ui(Function() MainForm.View3.Checked AndAlso Not MainForm.View4.Checked))
        Ui(Sub() MainForm.View4.PerformClick())
        Assert.Equal(View.Details, Ui(Function() MainForm.lstClients.View))
    End Sub

    ''' <summary>J50: Enter in the search box lists the stored computers that match; Go to selects the chosen one.</summary>
    <Fact>
    Public Sub J50_Search_ListsMatchesAndGoesToOne()
        Dim host As String = Unique("pc-find")
        Dim group As String = ShowGroup("J50", host, "127.0.0.50", Unique("pc-other"), "127.0.0.51")
        Ui(Sub() gComputer.Comments(host, group) = "printer room " & host)
        Ui(Sub() MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0))
        Ui(Sub() MainForm.txtSearch.Text = "printer room " & host)
        Raise(MainForm.txtSearch, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        Dim results As frmSearchResults = OpenForms(Of frmSearchResults)().Single()
        Assert.Equal({host & "|127.0.0.50|" & group}, Ui(Function() results.lstResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToArray()))
        Ui(Sub()
               results.lstResults.Items(0).Selected = True
               results.cmdGoTo.PerformClick()
           End Sub)
        WaitFor(Function() SelectedGroup = group AndAlso MainForm.lstClients.SelectedItems.Count = 1)
        Assert.Equal(host, Ui(Function() MainForm.lstClients.SelectedItems(0).Text))
    End Sub

    ''' <summary>J51: Find Logged-on User lists the group's computers where the user is logged on (WMI console user); a double-click connects.</summary>
    <Fact>
    Public Sub J51_FindLoggedOnUser_ListsTheComputer()
        Dim group As String = ShowGroup("J51", "localhost", "127.0.0.1", "pc-away", "127.0.0.51")
        Ui(Sub() MainForm.Groups7.PerformClick())
        Dim search As frmSearchingForUser = OpenForms(Of frmSearchingForUser)().Single()
        Ui(Sub()
               search.txtUserName.Text = Environment.UserName
               search.chkSearchGroup.Checked = True
               search.chkSearchDomain.Checked = False
               search.cmbGroups.SelectedItem = group
               search.cmdFind.PerformClick()
           End Sub)
        WaitFor(Function() search.cmdFind.Enabled)
        Assert.Equal({"localhost|" & Environment.UserDomainName & "\" & Environment.UserName}, Ui(Function() search.lstResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()))
        ' A double-click connects with the viewer (here the recording stand-in) and the stored VNC password.
        Dim viewer As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("viewer"))
        Dim winprog As String = Environment.GetEnvironmentVariable("PATH").Split(":"c).Select(Function(d) IO.Path.Combine(d, "winprog")).First(Function(f) IO.File.Exists(f))
        Process.Start("ln", "-s " & winprog & " " & viewer).WaitForExit()
        Dim saved As String() = Ui(Function() {VNCPath, PS.Password})
        Try
            Ui(Sub()
                   VNCPath = viewer
                   PS.Password = Encrypt("secret", "vncscan")
                   search.lstResults.Items(0).Selected = True
               End Sub)
            Raise(search.lstResults, "OnDoubleClick", EventArgs.Empty)
            WaitFor(Function() StateFile("commands.log").Contains(IO.Path.GetFileName(viewer) & " /config "))
        Finally
            Ui(Sub()
                   VNCPath = saved(0)
                   PS.Password = saved(1)
               End Sub)
        End Try
        Dim config As String = IO.Path.Combine(IO.Path.GetTempPath(), "tmp.vnc")
        Assert.Equal({"localhost", "5900", strEncPass("secret", False)}, {"host", "port", "Password"}.Select(Function(k) ini2.INIRead(config, "connection", k, "")).ToArray())
        Ui(Sub() search.Close())
    End Sub

    ''' <summary>J52: Resolve MAC to IP finds the computer with a stored MAC, and one whose MAC is looked up live.</summary>
    <Fact>
    Public Sub J52_ResolveMac_FindsTheComputer()
        ' The group sorts first, so the search meets its computers before any other group's.
        Dim own As String() = OwnAddress()
        Dim stored As String = Unique("pc-mac")
        Dim hosts As New List(Of String) From {stored, "127.0.0.52"}
        If own IsNot Nothing Then hosts.AddRange({"a-live", own(0)})
        Dim group As String = ShowGroup("!J52", hosts.ToArray())
        Ui(Sub() gComputer.Mac(stored, group) = "0A-0B-0C-0D-0E-52")
        Ui(Sub() MainForm.ResolveMACToIPToolStripMenuItem.PerformClick())
        Dim finder As frmResolveMac = OpenForms(Of frmResolveMac)().Single()
        Dim find = Function(mac As String) Ui(Function()
                                                  finder.txtSearch.Text = mac
                                                  finder.cmdFind.PerformClick()
                                                  Return finder.txtResult.Text
                                              End Function)
        Assert.Equal("127.0.0.52 (" & stored & ")", find("0A:0B:0C:0D:0E:52"))
        If own IsNot Nothing Then Assert.Equal(own(0) & " (a-live)", find(own(1)))
        Ui(Sub() finder.Close())
    End Sub
End Class
