Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents QuickMassChangesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetComputerCommentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThumbnailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToANewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExistingTab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabImages As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TransparencyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtSearch As NCI.Windows.Controls.PromptedTextBox
    Friend WithEvents cmdSearch2 As System.Windows.Forms.Button
    Friend WithEvents Clients9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNetworkPlaces As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DiscoverNetworksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmbTrueFalse As System.Windows.Forms.ComboBox
    Friend WithEvents txtEdit As System.Windows.Forms.TextBox

    Friend WithEvents SP5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuAddComputer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExecuteCommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TroubleshootingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearVNCPasswordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearWindowsPasswordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoggingEnabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewDebugLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVNC As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRDP As System.Windows.Forms.ToolStripButton
    Friend WithEvents PingComputerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SP6 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents VNCDeploymentToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RightTab As PureComponents.EntrySet.Controls.TabControl
    Friend WithEvents ManagedListTab As PureComponents.EntrySet.Controls.TabPage
    Friend WithEvents ToolBox As PureComponents.ActionSet.Navigators.OutlookNavigator
    Friend WithEvents OL_ManagedGroups As PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents NavigatorControlGroup1 As PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
    Friend WithEvents NavigatorControlGroup2 As PureComponents.ActionSet.Navigators.Items.NavigatorControlGroup
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip

    Friend WithEvents btnNewGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNewNetworkPlace As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SpeedTestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_SendWakeOnLAN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateVNCDesktopShortcutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WaitPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
