<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelrolioRDP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelrolioRDP))
        Dim LabelStyle1 As PureComponents.EntrySet.Controls.LabelStyle = New PureComponents.EntrySet.Controls.LabelStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdReconnect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_FullScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStretching = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.RDP = New AxMSTSCLib.AxMsRdpClient6NotSafeForScripting()
        Me.lblstatus = New PureComponents.EntrySet.Controls.Label()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.RDP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdClose, Me.ToolStripSeparator1, Me.cmdReconnect, Me.ToolStripSeparator2, Me.btn_FullScreen, Me.ToolStripSeparator3, Me.btnStretching, Me.ToolStripSeparator4, Me.ToolStripButton1, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(789, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdClose
        '
        Me.cmdClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(40, 22)
        Me.cmdClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdReconnect
        '
        Me.cmdReconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdReconnect.Image = CType(resources.GetObject("cmdReconnect.Image"), System.Drawing.Image)
        Me.cmdReconnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdReconnect.Name = "cmdReconnect"
        Me.cmdReconnect.Size = New System.Drawing.Size(67, 22)
        Me.cmdReconnect.Text = "Reconnect"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btn_FullScreen
        '
        Me.btn_FullScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_FullScreen.Image = CType(resources.GetObject("btn_FullScreen.Image"), System.Drawing.Image)
        Me.btn_FullScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_FullScreen.Name = "btn_FullScreen"
        Me.btn_FullScreen.Size = New System.Drawing.Size(68, 22)
        Me.btn_FullScreen.Text = "Full Screen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnStretching
        '
        Me.btnStretching.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnStretching.Image = CType(resources.GetObject("btnStretching.Image"), System.Drawing.Image)
        Me.btnStretching.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStretching.Name = "btnStretching"
        Me.btnStretching.Size = New System.Drawing.Size(105, 22)
        Me.btnStretching.Text = "Toggle Stretching"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(43, 22)
        Me.ToolStripButton1.Text = "Resize"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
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
        'lblstatus
        '
        Me.lblstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblstatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblstatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblstatus.Location = New System.Drawing.Point(0, 25)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(789, 562)
        LabelStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(213, Byte), Integer))
        LabelStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(148, Byte), Integer))
        LabelStyle1.FillStyle = PureComponents.EntrySet.FillStyle.RadialCenter
        LabelStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LabelStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblstatus.Style = LabelStyle1
        Me.lblstatus.TabIndex = 3
        Me.lblstatus.TabStop = False
        Me.lblstatus.Text = "Connecting..."
        Me.lblstatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelrolioRDP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.RDP)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "SelrolioRDP"
        Me.Size = New System.Drawing.Size(789, 587)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.RDP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblstatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdReconnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdClose As System.Windows.Forms.ToolStripButton
    Public WithEvents RDP As AxMSTSCLib.AxMsRdpClient6NotSafeForScripting
    Friend WithEvents lblstatus As PureComponents.EntrySet.Controls.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_FullScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStretching As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

End Class
