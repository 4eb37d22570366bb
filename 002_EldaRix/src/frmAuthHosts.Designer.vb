<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuthHosts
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IPMask = New EldaRix.IP_Mask()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radAllow = New System.Windows.Forms.RadioButton()
        Me.radDeny = New System.Windows.Forms.RadioButton()
        Me.radQuery = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.IPMask)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Host or subnet"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(306, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Address. Leave the last parts empty to match a whole subnet, e.g. 192.168.1."
        '
        'IPMask
        '
        Me.IPMask.Location = New System.Drawing.Point(15, 49)
        Me.IPMask.Name = "IPMask"
        Me.IPMask.Size = New System.Drawing.Size(132, 20)
        Me.IPMask.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.radAllow)
        Me.GroupBox2.Controls.Add(Me.radDeny)
        Me.GroupBox2.Controls.Add(Me.radQuery)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 93)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Action"
        '
        'radAllow
        '
        Me.radAllow.AutoSize = True
        Me.radAllow.Checked = True
        Me.radAllow.TabStop = True
        Me.radAllow.Location = New System.Drawing.Point(15, 19)
        Me.radAllow.Name = "radAllow"
        Me.radAllow.Size = New System.Drawing.Size(142, 17)
        Me.radAllow.TabIndex = 0
        Me.radAllow.Text = "Allow connections (+)"
        Me.radAllow.UseVisualStyleBackColor = True
        '
        'radDeny
        '
        Me.radDeny.AutoSize = True
        Me.radDeny.Location = New System.Drawing.Point(15, 42)
        Me.radDeny.Name = "radDeny"
        Me.radDeny.Size = New System.Drawing.Size(136, 17)
        Me.radDeny.TabIndex = 1
        Me.radDeny.Text = "Refuse connections (-)"
        Me.radDeny.UseVisualStyleBackColor = True
        '
        'radQuery
        '
        Me.radQuery.AutoSize = True
        Me.radQuery.Location = New System.Drawing.Point(15, 65)
        Me.radQuery.Name = "radQuery"
        Me.radQuery.Size = New System.Drawing.Size(169, 17)
        Me.radQuery.TabIndex = 2
        Me.radQuery.Text = "Ask the logged-on user (?)"
        Me.radQuery.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(186, 199)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(267, 199)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmAuthHosts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(354, 234)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Authorized Host"
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "frmAuthHosts"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IPMask As EldaRix.IP_Mask
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radAllow As System.Windows.Forms.RadioButton
    Friend WithEvents radDeny As System.Windows.Forms.RadioButton
    Friend WithEvents radQuery As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
