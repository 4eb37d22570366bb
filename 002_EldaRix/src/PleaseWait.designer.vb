<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PleaseWait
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PleaseWait))
    Me.lblLoading = New System.Windows.Forms.Label()
    Me.PictureBox3 = New System.Windows.Forms.PictureBox()
    Me.PictureBox2 = New System.Windows.Forms.PictureBox()
    Me.lnkURL = New System.Windows.Forms.LinkLabel()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.lblRegName = New System.Windows.Forms.Label()
    Me.lblVersion = New System.Windows.Forms.Label()
    Me.GradientPanel1 = New Ascend.Windows.Forms.GradientPanel()
    Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
    Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GradientPanel1.SuspendLayout()
    Me.PanelEx1.SuspendLayout()
    Me.PanelEx2.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblLoading
    '
    Me.lblLoading.AutoSize = True
    Me.lblLoading.BackColor = System.Drawing.Color.Transparent
    Me.lblLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLoading.ForeColor = System.Drawing.Color.Black
    Me.lblLoading.Location = New System.Drawing.Point(163, 17)
    Me.lblLoading.Name = "lblLoading"
    Me.lblLoading.Size = New System.Drawing.Size(189, 24)
    Me.lblLoading.TabIndex = 27
    Me.lblLoading.Text = "Loading Modules..."
    Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'PictureBox3
    '
    Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
    Me.PictureBox3.Location = New System.Drawing.Point(203, 51)
    Me.PictureBox3.Name = "PictureBox3"
    Me.PictureBox3.Size = New System.Drawing.Size(274, 68)
    Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox3.TabIndex = 25
    Me.PictureBox3.TabStop = False
    '
    'PictureBox2
    '
    Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
    Me.PictureBox2.Location = New System.Drawing.Point(234, 26)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(165, 33)
    Me.PictureBox2.TabIndex = 24
    Me.PictureBox2.TabStop = False
    '
    'lnkURL
    '
    Me.lnkURL.BackColor = System.Drawing.Color.Transparent
    Me.lnkURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lnkURL.Location = New System.Drawing.Point(241, 210)
    Me.lnkURL.Name = "lnkURL"
    Me.lnkURL.Size = New System.Drawing.Size(243, 24)
    Me.lnkURL.TabIndex = 23
    Me.lnkURL.TabStop = True
    Me.lnkURL.Text = "http://www.selrolio.example"
    Me.lnkURL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(241, 225)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox1.TabIndex = 22
    Me.PictureBox1.TabStop = False
    '
    'lblRegName
    '
    Me.lblRegName.ForeColor = System.Drawing.Color.Black
    Me.lblRegName.Location = New System.Drawing.Point(235, 143)
    Me.lblRegName.Name = "lblRegName"
    Me.lblRegName.Size = New System.Drawing.Size(243, 17)
    Me.lblRegName.TabIndex = 19
    Me.lblRegName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblVersion
    '
    Me.lblVersion.BackColor = System.Drawing.Color.Transparent
    Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblVersion.ForeColor = System.Drawing.Color.Black
    Me.lblVersion.Location = New System.Drawing.Point(244, 143)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.Size = New System.Drawing.Size(230, 39)
    Me.lblVersion.TabIndex = 18
    Me.lblVersion.Text = "Version xxx.xxx.xxx"
    Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'GradientPanel1
    '
    Me.GradientPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
    Me.GradientPanel1.Border = New Ascend.Border(3)
    Me.GradientPanel1.BorderColor = New Ascend.BorderColor(System.Drawing.Color.CornflowerBlue)
    Me.GradientPanel1.Controls.Add(Me.lblRegName)
    Me.GradientPanel1.Controls.Add(Me.lnkURL)
    Me.GradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GradientPanel1.GradientHighColor = System.Drawing.Color.White
    Me.GradientPanel1.GradientLowColor = System.Drawing.Color.White
    Me.GradientPanel1.Location = New System.Drawing.Point(0, 0)
    Me.GradientPanel1.Name = "GradientPanel1"
    Me.GradientPanel1.Size = New System.Drawing.Size(496, 286)
    Me.GradientPanel1.TabIndex = 28
    '
    'PanelEx1
    '
    Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
    Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
    Me.PanelEx1.Controls.Add(Me.PanelEx2)
    Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
    Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.PanelEx1.Location = New System.Drawing.Point(0, 245)
    Me.PanelEx1.Name = "PanelEx1"
    Me.PanelEx1.Size = New System.Drawing.Size(496, 41)
    Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
    Me.PanelEx1.Style.BackColor1.Alpha = CType(50, Byte)
    Me.PanelEx1.Style.BackColor1.Color = System.Drawing.Color.White
    Me.PanelEx1.Style.BackColor2.Alpha = CType(150, Byte)
    Me.PanelEx1.Style.BackColor2.Color = System.Drawing.Color.White
    Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.PanelEx1.Style.BorderColor.Color = System.Drawing.Color.RoyalBlue
    Me.PanelEx1.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Top
    Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.PanelEx1.Style.GradientAngle = 90
    Me.PanelEx1.TabIndex = 29
    '
    'PanelEx2
    '
    Me.PanelEx2.CanvasColor = System.Drawing.SystemColors.Control
    Me.PanelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
    Me.PanelEx2.Controls.Add(Me.lblLoading)
    Me.PanelEx2.DisabledBackColor = System.Drawing.Color.Empty
    Me.PanelEx2.Location = New System.Drawing.Point(-1, -10)
    Me.PanelEx2.Margin = New System.Windows.Forms.Padding(0)
    Me.PanelEx2.Name = "PanelEx2"
    Me.PanelEx2.Size = New System.Drawing.Size(498, 51)
    Me.PanelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
    Me.PanelEx2.Style.BackColor1.Alpha = CType(200, Byte)
    Me.PanelEx2.Style.BackColor1.Color = System.Drawing.Color.Azure
    Me.PanelEx2.Style.BackColor2.Color = System.Drawing.Color.CornflowerBlue
    Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.PanelEx2.Style.BorderWidth = 3
    Me.PanelEx2.Style.CornerDiameter = 10
    Me.PanelEx2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
    Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.PanelEx2.Style.GradientAngle = 90
    Me.PanelEx2.TabIndex = 28
    '
    'PleaseWait
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(496, 286)
    Me.Controls.Add(Me.PanelEx1)
    Me.Controls.Add(Me.PictureBox3)
    Me.Controls.Add(Me.PictureBox2)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.lblVersion)
    Me.Controls.Add(Me.GradientPanel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "PleaseWait"
    Me.Opacity = 0.8R
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "PleaseWait..."
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GradientPanel1.ResumeLayout(False)
    Me.PanelEx1.ResumeLayout(False)
    Me.PanelEx2.ResumeLayout(False)
    Me.PanelEx2.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblLoading As System.Windows.Forms.Label
  Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents lnkURL As System.Windows.Forms.LinkLabel
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents lblRegName As System.Windows.Forms.Label
  Friend WithEvents lblVersion As System.Windows.Forms.Label
  Private WithEvents GradientPanel1 As Ascend.Windows.Forms.GradientPanel
  Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
  Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
End Class
