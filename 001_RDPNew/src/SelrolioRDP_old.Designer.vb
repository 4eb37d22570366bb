<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelrolioRDP_old
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelrolioRDP_old))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdReconnect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdClose = New System.Windows.Forms.ToolStripButton
        Me.RDP = New AxMSTSCLib.AxMsRdpClient3
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        CType(Me.RDP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdClose, Me.ToolStripSeparator1, Me.cmdReconnect})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(789, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdReconnect
        '
        Me.cmdReconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdReconnect.Image = CType(resources.GetObject("cmdReconnect.Image"), System.Drawing.Image)
        Me.cmdReconnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdReconnect.Name = "cmdReconnect"
        Me.cmdReconnect.Size = New System.Drawing.Size(62, 22)
        Me.cmdReconnect.Text = "Reconnect"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdClose
        '
        Me.cmdClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(37, 22)
        Me.cmdClose.Text = "Close"
        '
        'RDP
        '
        Me.RDP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RDP.Enabled = True
        Me.RDP.Location = New System.Drawing.Point(0, 25)
        Me.RDP.Name = "RDP"
        Me.RDP.OcxState = CType(resources.GetObject("RDP.OcxState"), System.Windows.Forms.AxHost.State)
        Me.RDP.Size = New System.Drawing.Size(789, 562)
        Me.RDP.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.Color.White
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(219, 203)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(351, 181)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Connecting..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelrolioRDP_old
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.RDP)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "SelrolioRDP_old"
        Me.Size = New System.Drawing.Size(789, 587)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.RDP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdReconnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Public WithEvents RDP As AxMSTSCLib.AxMsRdpClient3
    Friend WithEvents lblStatus As System.Windows.Forms.Label

End Class
