<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnableRDP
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstEnableStatus = New System.Windows.Forms.ListBox
        Me.grpStatus = New System.Windows.Forms.GroupBox
        Me.pb1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox1.SuspendLayout()
        Me.grpStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstEnableStatus)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(438, 176)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Status Output"
        '
        'lstEnableStatus
        '
        Me.lstEnableStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEnableStatus.Location = New System.Drawing.Point(6, 19)
        Me.lstEnableStatus.Name = "lstEnableStatus"
        Me.lstEnableStatus.Size = New System.Drawing.Size(426, 147)
        Me.lstEnableStatus.TabIndex = 4
        '
        'grpStatus
        '
        Me.grpStatus.Controls.Add(Me.pb1)
        Me.grpStatus.Location = New System.Drawing.Point(9, 13)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(438, 58)
        Me.grpStatus.TabIndex = 2
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "Enabling RDP on "
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(6, 19)
        Me.pb1.Maximum = 10
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(426, 23)
        Me.pb1.TabIndex = 0
        '
        'frmEnableRDP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 263)
        Me.Controls.Add(Me.grpStatus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmEnableRDP"
        Me.Text = "Enable RDP on"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstEnableStatus As System.Windows.Forms.ListBox
    Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar
End Class
