<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIgnoreList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lstIPs As System.Windows.Forms.ListView
    Friend WithEvents cMnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteThisComputerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddComputer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIgnoreList))
        Me.lstIPs = New System.Windows.Forms.ListView
        Me.cMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteThisComputerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddComputer = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.cMnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstIPs
        '
        Me.lstIPs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIPs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstIPs.ContextMenuStrip = Me.cMnu
        Me.lstIPs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstIPs.Location = New System.Drawing.Point(12, 12)
        Me.lstIPs.Name = "lstIPs"
        Me.lstIPs.Size = New System.Drawing.Size(273, 356)
        Me.lstIPs.TabIndex = 0
        Me.lstIPs.UseCompatibleStateImageBehavior = False
        Me.lstIPs.View = System.Windows.Forms.View.Details
        '
        'cMnu
        '
        Me.cMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteThisComputerToolStripMenuItem, Me.mnuAddComputer})
        Me.cMnu.Name = "cMnu"
        Me.cMnu.Size = New System.Drawing.Size(180, 70)
        Me.cMnu.Text = "&Delete This Computer"
        '
        'DeleteThisComputerToolStripMenuItem
        '
        Me.DeleteThisComputerToolStripMenuItem.Name = "DeleteThisComputerToolStripMenuItem"
        Me.DeleteThisComputerToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DeleteThisComputerToolStripMenuItem.Text = "&Delete Computer(s)"
        '
        'mnuAddComputer
        '
        Me.mnuAddComputer.Name = "mnuAddComputer"
        Me.mnuAddComputer.Size = New System.Drawing.Size(179, 22)
        Me.mnuAddComputer.Text = "&Add a computer(s)"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Address"
        Me.ColumnHeader1.Width = 267
        '
        'frmIgnoreList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(295, 379)
        Me.Controls.Add(Me.lstIPs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmIgnoreList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VNCScan - Ignore List"
        Me.cMnu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
