Imports EldaRix
Imports Xunit
Public Class Jobs14StressTests
    <Fact>
    Public Sub PingStress()
        Dim g As String = "Stress " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Ui(Sub()
               GroupSettings.AddGroup(g)
               gComputer.AddNewComputer("127.14.20.2", g, "127.14.20.2")
               MainForm.RightTab.SelectedIndex = 0
               MainForm.FillScanNames()
               MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = g)
           End Sub)
        WaitFor(Function() MainForm.lstClients.Items.Count = 1)
        Ui(Sub() MainForm.lstClients.Items(0).Selected = True)
        Dim ps As New List(Of frmPing)
        For k As Integer = 1 To 6
            Ui(Sub() MainForm.PingComputerToolStripMenuItem.PerformClick())
        Next
        For k As Integer = 1 To 90
            Pump(1000)
        Next
        Assert.True(OpenForms(Of frmPing)().Count = 6)
        Assert.True(OpenForms(Of frmPing)().All(Function(p) p.lstPingResponse.Items.Count > 60))
    End Sub
End Class
