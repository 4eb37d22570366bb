Imports EldaRix
Imports Xunit

Public Class StartTests
    ''' <summary>J01, J20: the main window opens behind the trial dialog and lists a group's computers.</summary>
    <Fact>
    Public Sub MainWindow_SelectingAGroup_ListsItsComputers()
        Dim group As String = "Start " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Ui(Sub()
               GroupSettings.AddGroup(group)
               gComputer.AddNewComputer("pc-start-1", group, "10.1.1.1")
               gComputer.AddNewComputer("pc-start-2", group, "10.1.1.2")
               MainForm.FillScanNames()
           End Sub)
        Ui(Sub()
               Dim node = MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = group)
               MainForm.GroupsTree.SelectedNode = node
           End Sub)
        WaitFor(Function() MainForm.lstClients.Items.Count = 2)
        Dim names = Ui(Function() MainForm.lstClients.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(s) s).ToArray())
        Assert.Equal({"pc-start-1", "pc-start-2"}, names)
        Assert.Equal("My Network Places", Ui(Function() MainForm.GroupsTree.Nodes.Cast(Of TreeNode)().Last().Text))
        Assert.Equal(group, SelectedGroup)
    End Sub
End Class
