Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdReboot As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdConnectSSH As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdEditStartupItemps As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdStartupItems As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdDefaultConnect As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdUpdateDNS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents cmdDeployEditor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdDeployVNC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdRemoveVNC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdEnableRDP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdEditScripts As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdEditCustomCommands As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanel3 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmdExecute As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbScripts As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmdExecuteCommand As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbCommands As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmdRemoteCommandPrompt As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContainerPanel1 As PureComponents.EntrySet.Controls.ContainerPanel
    Public WithEvents lstClients As ListViewEx.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents miniToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AddManuallyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveDirectoryPickerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveDirectorySearrchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdVNC As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRDP As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSSH As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdTelnet As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSnapshot As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents GetVerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IPNetworkScanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdRescanGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPowerShell As System.Windows.Forms.ToolStripButton

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
