<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcesses
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception

        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstProc As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuKill As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents SP1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFast As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMedium As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSlow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartProcess As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcesses))
        Me.lstProc = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStartProcess = New System.Windows.Forms.MenuItem()
        Me.mnuKill = New System.Windows.Forms.MenuItem()
        Me.mnuRefresh = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.SP1 = New System.Windows.Forms.StatusBarPanel()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuFast = New System.Windows.Forms.MenuItem()
        Me.mnuMedium = New System.Windows.Forms.MenuItem()
        Me.mnuSlow = New System.Windows.Forms.MenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstProc
        '
        Me.lstProc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstProc.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstProc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProc.Location = New System.Drawing.Point(0, 0)
        Me.lstProc.Name = "lstProc"
        Me.lstProc.Size = New System.Drawing.Size(596, 395)
        Me.lstProc.TabIndex = 0
        Me.lstProc.UseCompatibleStateImageBehavior = False
        Me.lstProc.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Process"
        Me.ColumnHeader1.Width = 160
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "PID"
        Me.ColumnHeader2.Width = 57
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Page File Usage"
        Me.ColumnHeader3.Width = 96
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "UserName"
        Me.ColumnHeader4.Width = 75
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Path"
        Me.ColumnHeader5.Width = 202
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KillToolStripMenuItem, Me.ToolStripMenuItem1, Me.RefreshToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 76)
        '
        'KillToolStripMenuItem
        '
        Me.KillToolStripMenuItem.Name = "KillToolStripMenuItem"
        Me.KillToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.KillToolStripMenuItem.Text = "Kill"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'mnuStartProcess
        '
        Me.mnuStartProcess.Index = -1
        Me.mnuStartProcess.Text = "&Start Process"
        Me.mnuStartProcess.Visible = False
        '
        'mnuKill
        '
        Me.mnuKill.Index = -1
        Me.mnuKill.OwnerDraw = True
        Me.mnuKill.Text = "Kill Process"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Index = -1
        Me.mnuRefresh.OwnerDraw = True
        Me.mnuRefresh.Text = "Refresh List"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 395)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.SP1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(596, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'SP1
        '
        Me.SP1.Name = "SP1"
        Me.SP1.Width = 400
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFast, Me.mnuMedium, Me.mnuSlow})
        Me.MenuItem1.Text = "&Update Interval"
        '
        'mnuFast
        '
        Me.mnuFast.Index = 0
        Me.mnuFast.RadioCheck = True
        Me.mnuFast.Text = "&Fast"
        '
        'mnuMedium
        '
        Me.mnuMedium.Checked = True
        Me.mnuMedium.Index = 1
        Me.mnuMedium.RadioCheck = True
        Me.mnuMedium.Text = "&Medium"
        '
        'mnuSlow
        '
        Me.mnuSlow.Index = 2
        Me.mnuSlow.RadioCheck = True
        Me.mnuSlow.Text = "&Slow"
        '
        'frmProcesses
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(596, 417)
        Me.Controls.Add(Me.lstProc)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmProcesses"
        Me.Text = "Process Manager"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.SP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
