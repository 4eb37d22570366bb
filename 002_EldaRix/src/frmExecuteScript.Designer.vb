<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExecuteScript
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstComputers = New System.Windows.Forms.ListView()
        Me.colComputer = New System.Windows.Forms.ColumnHeader()
        Me.colGroup = New System.Windows.Forms.ColumnHeader()
        Me.colStatus = New System.Windows.Forms.ColumnHeader()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblScript = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstComputers
        '
        Me.lstComputers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colComputer, Me.colGroup, Me.colStatus})
        Me.lstComputers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstComputers.FullRowSelect = True
        Me.lstComputers.HideSelection = False
        Me.lstComputers.UseCompatibleStateImageBehavior = False
        Me.lstComputers.View = System.Windows.Forms.View.Details
        Me.lstComputers.Location = New System.Drawing.Point(0, 0)
        Me.lstComputers.Name = "lstComputers"
        Me.lstComputers.Size = New System.Drawing.Size(584, 320)
        Me.lstComputers.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblScript)
        Me.Panel1.Controls.Add(Me.cmdClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 320)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 41)
        Me.Panel1.TabIndex = 1
        '
        'lblScript
        '
        Me.lblScript.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScript.AutoEllipsis = True
        Me.lblScript.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblScript.Location = New System.Drawing.Point(12, 7)
        Me.lblScript.Name = "lblScript"
        Me.lblScript.Size = New System.Drawing.Size(470, 26)
        Me.lblScript.TabIndex = 0
        Me.lblScript.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(497, 9)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'colComputer
        '
        Me.colComputer.Text = "Computer"
        Me.colComputer.Width = 160
        '
        'colGroup
        '
        Me.colGroup.Text = "Group"
        Me.colGroup.Width = 120
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 280
        '
        'frmExecuteScript
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Text = "Execute Script"
        Me.Controls.Add(Me.lstComputers)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmExecuteScript"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstComputers As System.Windows.Forms.ListView
    Friend WithEvents colComputer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGroup As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblScript As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
