<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMassPassReset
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

  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents txtStatus As System.Windows.Forms.TextBox

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMassPassReset))
    Me.txtStatus = New System.Windows.Forms.TextBox
    Me.cmdClose = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'txtStatus
    '
    Me.txtStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtStatus.Location = New System.Drawing.Point(12, 12)
    Me.txtStatus.Multiline = True
    Me.txtStatus.Name = "txtStatus"
    Me.txtStatus.ReadOnly = True
    Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.txtStatus.Size = New System.Drawing.Size(390, 276)
    Me.txtStatus.TabIndex = 0
    '
    'cmdClose
    '
    Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdClose.Location = New System.Drawing.Point(327, 294)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(75, 23)
    Me.cmdClose.TabIndex = 1
    Me.cmdClose.Text = "&Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'frmMassPassReset
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.cmdClose
    Me.ClientSize = New System.Drawing.Size(411, 323)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.txtStatus)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmMassPassReset"
    Me.Text = "VNCScan - Resetting VNC Passwords"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
