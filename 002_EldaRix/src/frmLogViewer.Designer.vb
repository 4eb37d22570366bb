<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogViewer))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstComputers = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintLogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lstLogs = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenLogEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteLogEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintLogEntriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshEntriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstLogs)
        Me.SplitContainer1.Size = New System.Drawing.Size(723, 365)
        Me.SplitContainer1.SplitterDistance = 223
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstComputers)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(223, 365)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Computers"
        '
        'lstComputers
        '
        Me.lstComputers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.lstComputers.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstComputers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstComputers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstComputers.LargeImageList = Me.ImageList1
        Me.lstComputers.Location = New System.Drawing.Point(3, 16)
        Me.lstComputers.Name = "lstComputers"
        Me.lstComputers.Size = New System.Drawing.Size(217, 346)
        Me.lstComputers.SmallImageList = Me.ImageList1
        Me.lstComputers.TabIndex = 0
        Me.lstComputers.UseCompatibleStateImageBehavior = False
        Me.lstComputers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 194
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewEntryToolStripMenuItem, Me.DeToolStripMenuItem, Me.LeteToolStripMenuItem, Me.PrintLogsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(130, 92)
        '
        'NewEntryToolStripMenuItem
        '
        Me.NewEntryToolStripMenuItem.Name = "NewEntryToolStripMenuItem"
        Me.NewEntryToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.NewEntryToolStripMenuItem.Text = "&New Entry"
        '
        'DeToolStripMenuItem
        '
        Me.DeToolStripMenuItem.Name = "DeToolStripMenuItem"
        Me.DeToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DeToolStripMenuItem.Text = "&Clear Logs"
        '
        'LeteToolStripMenuItem
        '
        Me.LeteToolStripMenuItem.Name = "LeteToolStripMenuItem"
        Me.LeteToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.LeteToolStripMenuItem.Text = "&Refresh"
        '
        'PrintLogsToolStripMenuItem
        '
        Me.PrintLogsToolStripMenuItem.Name = "PrintLogsToolStripMenuItem"
        Me.PrintLogsToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.PrintLogsToolStripMenuItem.Text = "&Print Logs"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Computer.ico")
        Me.ImageList1.Images.SetKeyName(1, "object.item.imageItem.png")
        '
        'lstLogs
        '
        Me.lstLogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.clmUser, Me.ColumnHeader2})
        Me.lstLogs.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lstLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLogs.Location = New System.Drawing.Point(0, 0)
        Me.lstLogs.Name = "lstLogs"
        Me.lstLogs.Size = New System.Drawing.Size(496, 365)
        Me.lstLogs.SmallImageList = Me.ImageList1
        Me.lstLogs.TabIndex = 0
        Me.lstLogs.UseCompatibleStateImageBehavior = False
        Me.lstLogs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Date"
        Me.ColumnHeader1.Width = 165
        '
        'clmUser
        '
        Me.clmUser.Text = "User"
        Me.clmUser.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Title"
        Me.ColumnHeader2.Width = 207
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLogEntryToolStripMenuItem, Me.DeleteLogEntryToolStripMenuItem, Me.PrintLogEntriesToolStripMenuItem, Me.RefreshEntriesToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(171, 92)
        '
        'OpenLogEntryToolStripMenuItem
        '
        Me.OpenLogEntryToolStripMenuItem.Name = "OpenLogEntryToolStripMenuItem"
        Me.OpenLogEntryToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OpenLogEntryToolStripMenuItem.Text = "&Open Log Entry"
        '
        'DeleteLogEntryToolStripMenuItem
        '
        Me.DeleteLogEntryToolStripMenuItem.Name = "DeleteLogEntryToolStripMenuItem"
        Me.DeleteLogEntryToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DeleteLogEntryToolStripMenuItem.Text = "&Delete Log Item(s)"
        '
        'PrintLogEntriesToolStripMenuItem
        '
        Me.PrintLogEntriesToolStripMenuItem.Name = "PrintLogEntriesToolStripMenuItem"
        Me.PrintLogEntriesToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.PrintLogEntriesToolStripMenuItem.Text = "&Print Log Entries"
        '
        'RefreshEntriesToolStripMenuItem
        '
        Me.RefreshEntriesToolStripMenuItem.Name = "RefreshEntriesToolStripMenuItem"
        Me.RefreshEntriesToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.RefreshEntriesToolStripMenuItem.Text = "&Refresh Entries"
        '
        'frmLogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(723, 365)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLogViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VNCScan - Maintenance Log Viewer"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstLogs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstComputers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenLogEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteLogEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshEntriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintLogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintLogEntriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
