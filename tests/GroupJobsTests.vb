Imports System.Reflection
Imports EldaRix
Imports Xunit

''' <summary>
''' J20–J29: groups and domains, each from the main window's menu item, button or tree, then the
''' rules and error paths they rest on.
''' </summary>
Public Class GroupJobsTests
    ''' <summary>The domain the directory stand-in (stubs/ldap) holds.</summary>
    Private Const Directory As String = "eldarix.test"

    Private Shared Function Node(ByVal root As Integer, ByVal name As String) As TreeNode
        Return Ui(Function() MainForm.GroupsTree.Nodes(root).Nodes.Cast(Of TreeNode)().FirstOrDefault(Function(n) n.Text = name))
    End Function

    ''' <summary>Clicks a node of the tree (0 managed groups, 1 domains) as the user does.</summary>
    Private Shared Sub SelectNode(ByVal root As Integer, ByVal name As String)
        Ui(Sub() MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(root).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name))
    End Sub

    ''' <summary>A new group with the given computers, shown in the tree and selected.</summary>
    Private Shared Function ShowGroup(ByVal prefix As String, ByVal ParamArray hosts As String()) As String
        Dim group As String = Unique(prefix)
        Ui(Sub()
               GroupSettings.AddGroup(group)
               For Each h As String In hosts
                   gComputer.AddNewComputer(h, group, "127.0.0.20")
               Next
               MainForm.FillScanNames()
           End Sub)
        SelectNode(0, group)
        WaitFor(Function() MainForm.lstClients.Items.Count = hosts.Length)
        Return group
    End Function

    ''' <summary>A stored domain (the flags the program writes), not yet in the tree.</summary>
    Private Shared Sub StoreDomain(ByVal name As String, ByVal activeDirectory As Boolean)
        Ui(Sub()
               If Not GroupSettings.GroupExists(name) Then GroupSettings.AddGroup(name)
               GroupSettings.IsDomain(name) = "True"
               GroupSettings.IsActiveDirectory(name) = activeDirectory.ToString
           End Sub)
    End Sub

    Private Shared Function ListedNames() As String()
        Return Ui(Function() MainForm.lstClients.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
    End Function

    ''' <summary>How many group rows carry this name.</summary>
    Private Shared Function Rows(ByVal group As String) As Integer
        Return Ui(Function()
                      Dim g(,) As String = PS.GetGroups()
                      Return Enumerable.Range(0, g.GetLength(0)).Count(Function(i) g(i, 0) = group)
                  End Function)
    End Function

    ''' <summary>Runs trigger on the window's thread and returns the group properties form it opened.</summary>
    Private Shared Function OpenProperties(ByVal trigger As Action) As frmGroupProperties
        Dim before = OpenForms(Of frmGroupProperties)()
        Ui(trigger)
        Return OpenForms(Of frmGroupProperties)().Single(Function(f) Not before.Contains(f))
    End Function

    ''' <summary>J20: the list's Refresh button shows a computer stored since the group was selected.</summary>
    <Fact>
    Public Sub J20_Refresh_ShowsTheGroupsComputers()
        Dim group As String = ShowGroup("J20", "pc-j20-a")
        Ui(Sub() gComputer.AddNewComputer("pc-j20-b", group, "127.0.0.21"))
        Ui(Sub() MainForm.cmdRefresh.PerformClick())
        Assert.Equal({"pc-j20-a", "pc-j20-b"}, ListedNames().OrderBy(Function(s) s).ToArray())
    End Sub

    ''' <summary>J21: File > New Management Group… stores the group with what the form holds, and the tree shows it.</summary>
    <Fact>
    Public Sub J21_NewManagementGroup_IsStoredAndShown()
        Dim group As String = Unique("J21")
        Dim props = OpenProperties(Sub() MainForm.File2.PerformClick())
        Ui(Sub()
               props.txtGroupName.Text = group
               props.txtPort.Text = "5921"
               props.cmbTag.Text = "lab"
               props.cmdOK.PerformClick()
           End Sub)
        Assert.False(Ui(Function() props.Visible))
        Assert.Equal(1, Rows(group))
        Assert.Equal({"5921", "lab"}, Ui(Function() {GroupSettings.PortNum(group), GroupSettings.Tag(group)}))
        Assert.NotNull(Node(0, group))
    End Sub

    ''' <summary>J22: Properties… of the group menu renames the group (one row, its computers along), keeps a
    ''' value with an apostrophe as typed and, with "Apply these settings to every computer", gives each computer
    ''' the group's port; Add IP Range… opens the properties on the scanning pane.</summary>
    <Fact>
    Public Sub J22_GroupProperties_RenameAndApplyToComputers()
        Dim group As String = ShowGroup("J22", "pc-j22")
        Dim renamed As String = Unique("J22-renamed")
        Dim ranges = OpenProperties(Sub() MainForm.Groups2.PerformClick())
        Assert.True(Ui(Function() ranges.pScanningOptions.Visible AndAlso Not ranges.pVNCScanOptions.Visible))
        Ui(Sub() ranges.Close())
        Dim props = OpenProperties(Sub() MainForm.Groups11.PerformClick())
        Assert.Equal(group, Ui(Function() props.txtGroupName.Text))
        Ui(Sub()
               props.txtGroupName.Text = renamed
               props.txtPort.Text = "5922"
               props.txtRDPLogin.Text = "o'neil"
               props.chkforce.Checked = True
               props.cmdOK.PerformClick()
           End Sub)
        Assert.Equal(1, Rows(renamed))
        Assert.Equal("o'neil", Ui(Function() GroupSettings.RDP_Login(renamed)))
        Assert.Equal(0, Rows(group))
        Assert.Equal("5922", Ui(Function() GroupSettings.PortNum(renamed)))
        Assert.Equal({"pc-j22"}, Ui(Function() GroupSettings.GetComputerNames(renamed).Cast(Of String)().ToArray()))
        Assert.Equal("5922", Ui(Function() gComputer.PortNum("pc-j22", renamed)))
        WaitFor(Function() Node(0, renamed) IsNot Nothing AndAlso Node(0, group) Is Nothing)
    End Sub

    ''' <summary>J23: Delete Group asks first (its text from lang.ini); No keeps the group, Yes removes it with its computers.</summary>
    <Fact>
    Public Sub J23_DeleteGroup_AsksThenRemovesGroupAndComputers()
        Dim group As String = ShowGroup("J23", "pc-j23")
        Dim asked As Integer = Messages.Count
        Answers.Enqueue("No")
        Ui(Sub() MainForm.Groups10.PerformClick())
        Assert.Contains(Messages.Skip(asked), Function(m) m.EndsWith("Are you sure you want to delete the group " & group & "?"))
        Assert.True(Ui(Function() GroupSettings.GroupExists(group)))
        Answers.Enqueue("Yes")
        Ui(Sub() MainForm.Groups10.PerformClick())
        Assert.False(Ui(Function() GroupSettings.GroupExists(group)))
        Assert.Equal(0, Ui(Function() GroupSettings.GetComputerNames(group).Count))
        Assert.Null(Node(0, group))
    End Sub

    ''' <summary>J23 for a domain: Delete Domain removes the domain's row and node; answering No to the second
    ''' question keeps its computers.</summary>
    <Fact>
    Public Sub DeleteDomain_AnsweredNo_KeepsTheComputers()
        Dim domain As String = Unique("j23dom") & ".test"
        Dim other As String = Unique("j23other") & ".test"
        StoreDomain(domain, False)
        StoreDomain(other, False)
        Ui(Sub()
               gComputer.AddNewComputer("pc-j23d", domain, "127.0.0.23")
               MainForm.tbRefreshGroups.PerformClick()
           End Sub)
        SelectNode(1, domain)
        Answers.Enqueue("No")
        Ui(Sub() MainForm.Domain3.PerformClick())
        Assert.False(Ui(Function() GroupSettings.GroupExists(domain)))
        Assert.Null(Node(1, domain))
        Assert.NotNull(Node(1, other))
        Assert.Equal({"pc-j23d"}, Ui(Function() GroupSettings.GetComputerNames(domain).Cast(Of String)().ToArray()))
    End Sub

    ''' <summary>J24: dropping the selected computers of the list on another group's node moves them there and
    ''' shows that group.</summary>
    <Fact>
    Public Sub J24_DropOnAnotherGroup_MovesTheSelectedComputers()
        Dim target As String = ShowGroup("J24-to")
        Dim source As String = ShowGroup("J24-from", "pc-j24-a", "pc-j24-b")
        Ui(Sub()
               Dim item As ListViewItem = MainForm.lstClients.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "pc-j24-a")
               For Each i As ListViewItem In MainForm.lstClients.Items
                   i.Selected = i Is item
               Next
               Dim tree As TreeView = MainForm.GroupsTree
               Dim n As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(x) x.Text = target)
               n.EnsureVisible()
               Dim p As Point = tree.PointToScreen(New Point(n.Bounds.X + 2, n.Bounds.Y + n.Bounds.Height \ 2))
               Dim data As New DataObject("System.Windows.Forms.ListViewItem", item)
               Dim e As New DragEventArgs(data, 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy)
               GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tree, {e})
           End Sub)
        Assert.Equal({"pc-j24-a"}, Ui(Function() GroupSettings.GetComputerNames(target).Cast(Of String)().ToArray()))
        Assert.Equal({"pc-j24-b"}, Ui(Function() GroupSettings.GetComputerNames(source).Cast(Of String)().ToArray()))
        Assert.Equal(target, SelectedGroup)
        Assert.Equal({"pc-j24-a"}, ListedNames())
    End Sub

    ''' <summary>J25: the tree's Refresh rebuilds both roots from the database.</summary>
    <Fact>
    Public Sub J25_RefreshGroups_ShowsStoredGroupsAndDomains()
        Dim group As String = Unique("J25")
        Dim domain As String = Unique("j25dom") & ".test"
        Ui(Sub() GroupSettings.AddGroup(group))
        StoreDomain(domain, False)
        Ui(Sub() MainForm.tbRefreshGroups.PerformClick())
        Assert.NotNull(Node(0, group))
        Assert.NotNull(Node(1, domain))
        Assert.Null(Node(0, domain))
    End Sub

    ''' <summary>J26: Discover Networks of "My Network Places" asks the NetBIOS browser, which this machine lacks;
    ''' the failure is taken in stride and the tree shows the stored domains.</summary>
    <Fact>
    Public Sub J26_DiscoverNetworks_WithoutBrowser_ShowsStoredDomains()
        Dim domain As String = Unique("j26dom") & ".test"
        StoreDomain(domain, False)
        Dim domains As Integer = Ui(Function() PS.GetDomains().Count)
        Ui(Sub() MainForm.DiscoverNetworksToolStripMenuItem.PerformClick())
        WaitFor(Function() Node(1, domain) IsNot Nothing)
        Assert.Equal(domains, Ui(Function() PS.GetDomains().Count))
        Assert.True(Ui(Function() MainForm.Visible))
    End Sub

    ''' <summary>J27: New Domain stores the domain with the AD flag as ticked and port 5900 and shows it; the
    ''' domain menu's Active Directory item turns the flag off and on.</summary>
    <Fact>
    Public Sub J27_NewDomain_StoresFlagsAndToggles()
        Dim domain As String = Unique("j27dom") & ".test"
        FormHandler = Function(f)
                          If Not TypeOf f Is dlgGetDomainName Then Return False
                          Dim dlg As dlgGetDomainName = CType(f, dlgGetDomainName)
                          dlg.txtDomainName.Text = domain
                          dlg.chkActiveDirectory.Checked = True
                          dlg.OK_Button.PerformClick()
                          Return True
                      End Function
        Try
            Ui(Sub() MainForm.btnNewNetworkPlace.PerformClick())
        Finally
            FormHandler = Nothing
        End Try
        Assert.Equal("True", Ui(Function() GroupSettings.IsDomain(domain)))
        Assert.Equal("True", Ui(Function() GroupSettings.IsActiveDirectory(domain)))
        Assert.Equal("5900", Ui(Function() GroupSettings.PortNum(domain)))
        Assert.NotNull(Node(1, domain))
        SelectNode(1, domain)
        Ui(Sub() MainForm.mnuUseActiveDirectory.Checked = True)
        Ui(Sub() MainForm.mnuUseActiveDirectory.PerformClick())
        Assert.Equal("False", Ui(Function() GroupSettings.IsActiveDirectory(domain)))
        Ui(Sub() MainForm.mnuUseActiveDirectory.PerformClick())
        Assert.Equal("True", Ui(Function() GroupSettings.IsActiveDirectory(domain)))
    End Sub

    ''' <summary>J28: Get Computers of an Active Directory domain stores the directory's computers with their
    ''' descriptions (stubs/ldap, domain eldarix.test) and lists them.</summary>
    <Fact>
    Public Sub J28_GetComputers_OfDirectoryDomain_StoresAndListsThem()
        StoreDomain(Directory, True)
        Ui(Sub() MainForm.tbRefreshGroups.PerformClick())
        SelectNode(1, Directory)
        Ui(Sub() MainForm.Domain1.PerformClick())
        WaitFor(Function() MainForm.sp1.Text = "" AndAlso ListedNames().Contains("WS-RECEPTION"), 60)
        Dim stored = Ui(Function() GroupSettings.GetComputerNames(Directory).Cast(Of String)().ToArray())
        Assert.Subset(New HashSet(Of String)(stored), New HashSet(Of String)({"WS-ACCOUNTS", "WS-RECEPTION", "SRV-FILES"}))
        Assert.Equal("Accounts office, second floor", Ui(Function() gComputer.Comments("WS-ACCOUNTS", Directory)))
        Assert.Subset(New HashSet(Of String)(ListedNames()), New HashSet(Of String)({"WS-ACCOUNTS", "WS-RECEPTION", "SRV-FILES"}))
    End Sub

    ''' <summary>J28 for a domain without Active Directory: the NetBIOS browse list cannot be had here; the
    ''' enumeration ends, clears its status and stores nothing.</summary>
    <Fact>
    Public Sub GetComputers_OfNetBiosDomain_EndsCleanlyWithoutBrowser()
        Dim domain As String = Unique("j28nb") & ".test"
        StoreDomain(domain, False)
        Ui(Sub() MainForm.tbRefreshGroups.PerformClick())
        SelectNode(1, domain)
        Ui(Sub() MainForm.Domain1.PerformClick())
        WaitFor(Function() MainForm.sp1.Text = "" AndAlso Not MainForm.lstClients.UseWaitCursor)
        Assert.Equal(0, Ui(Function() GroupSettings.GetComputerNames(domain).Count))
    End Sub

    ''' <summary>J29: Add New Domain Group… opens the AD group dialog, whose Browse picks a container of the
    ''' directory (stubs/ldap); nothing is stored.</summary>
    <Fact>
    Public Sub J29_NewDomainGroup_BrowsesTheDirectorysContainers()
        Dim groups As Integer = Ui(Function() PS.GetGroups().GetLength(0))
        Dim picked As String = Nothing
        Dim browsing As Boolean = False
        FormHandler = Function(f)
                          If TypeOf f Is Cjwdev.ActiveDirectory.Dialogs.SelectAdContainerDialog Then
                              Dim list As ListBox = f.Controls.OfType(Of ListBox)().Single()
                              list.SelectedItem = list.Items.Cast(Of String)().First(Function(s) s.Contains("ou=Workstations,dc=eldarix,dc=test"))
                              CType(f.AcceptButton, Button).PerformClick()
                          ElseIf TypeOf f Is dlgNewADGroup Then
                              Dim dlg As dlgNewADGroup = CType(f, dlgNewADGroup)
                              If Not browsing Then
                                  browsing = True
                                  dlg.txtGrouName.Text = "Workstations"
                                  dlg.BeginInvoke(New Action(Sub() dlg.cmdBrowse.PerformClick()))
                              ElseIf dlg.txtOU.Text <> "" Then
                                  picked = dlg.txtOU.Text
                                  dlg.OK_Button.PerformClick()
                              End If
                          Else
                              Return False
                          End If
                          Return True
                      End Function
        Try
            Ui(Sub() MainForm.AddNewDomainGroupToolStripMenuItem.PerformClick())
        Finally
            FormHandler = Nothing
        End Try
        Assert.EndsWith("ou=Workstations,dc=eldarix,dc=test", picked)
        Assert.Equal(groups, Ui(Function() PS.GetGroups().GetLength(0)))
    End Sub

    ''' <summary>J21's save rules: a name is cleaned of quotes and brackets and an empty one becomes "Default";
    ''' the settings land on the row of the stored name.</summary>
    <Fact>
    Public Sub NewGroup_NameIsCleanedOrDefaulted_SettingsLandOnThatRow()
        Dim id As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        For Each typed As String In {"Lab 'J21' [" & id & "]", ""}
            Dim stored As String = If(typed = "", "Default", "Lab J21 " & id)
            Dim port As String = CStr(6000 + New Random().Next(999))
            Dim props = OpenProperties(Sub() MainForm.File2.PerformClick())
            Ui(Sub()
                   props.txtGroupName.Text = typed
                   props.txtPort.Text = port
                   props.cmdOK.PerformClick()
               End Sub)
            Assert.Equal(port, Ui(Function() GroupSettings.PortNum(stored)))
            Assert.NotNull(Node(0, stored))
        Next
    End Sub

    ''' <summary>J21: an address range that counts down is refused with a message; nothing is stored and the
    ''' form stays open.</summary>
    <Fact>
    Public Sub NewGroup_DescendingRange_IsRefused()
        Dim group As String = Unique("J21-range")
        Dim props = OpenProperties(Sub() MainForm.File2.PerformClick())
        Dim shown As Integer = Messages.Count
        Ui(Sub()
               props.txtGroupName.Text = group
               props.ipStart.Text = "127.0.0.9"
               props.ipEnd.Text = "127.0.0.1"
               props.cmdOK.PerformClick()
           End Sub)
        Assert.Contains(Messages.Skip(shown), Function(m) m.Contains("it must be valid and count up"))
        Assert.False(Ui(Function() GroupSettings.GroupExists(group)))
        Assert.True(Ui(Function() props.Visible))
        Ui(Sub() props.Close())
    End Sub
End Class
