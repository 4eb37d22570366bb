<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblRegName As System.Windows.Forms.Label
    Friend WithEvents lblSerialNum As System.Windows.Forms.Label
    Friend WithEvents lnkURL As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblupdates As System.Windows.Forms.Label
    Friend WithEvents cmdClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents vmdClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblRegName = New System.Windows.Forms.Label()
        Me.lblSerialNum = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lnkURL = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblupdates = New System.Windows.Forms.Label()
        Me.cmdClose = New DevComponents.DotNetBar.ButtonX()
        Me.vmdClose = New DevComponents.DotNetBar.ButtonX()
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(21, 20)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(341, 21)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version xxx.xxx.xxx"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegName
        '
        Me.lblRegName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegName.ForeColor = System.Drawing.Color.Black
        Me.lblRegName.Location = New System.Drawing.Point(221, 163)
        Me.lblRegName.Name = "lblRegName"
        Me.lblRegName.Size = New System.Drawing.Size(243, 17)
        Me.lblRegName.TabIndex = 5
        '
        'lblSerialNum
        '
        Me.lblSerialNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSerialNum.ForeColor = System.Drawing.Color.Black
        Me.lblSerialNum.Location = New System.Drawing.Point(221, 136)
        Me.lblSerialNum.Name = "lblSerialNum"
        Me.lblSerialNum.Size = New System.Drawing.Size(243, 17)
        Me.lblSerialNum.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, -2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(185, 216)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lnkURL
        '
        Me.lnkURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkURL.Location = New System.Drawing.Point(215, 188)
        Me.lnkURL.Name = "lnkURL"
        Me.lnkURL.Size = New System.Drawing.Size(243, 24)
        Me.lnkURL.TabIndex = 12
        Me.lnkURL.TabStop = True
        Me.lnkURL.Text = "http://www.vendor.example/vncscan"
        Me.lnkURL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(221, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(165, 33)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(190, 37)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(274, 68)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 15
        Me.PictureBox3.TabStop = False
        '
        'lblupdates
        '
        Me.lblupdates.Location = New System.Drawing.Point(190, 110)
        Me.lblupdates.Name = "lblupdates"
        Me.lblupdates.Size = New System.Drawing.Size(274, 22)
        Me.lblupdates.TabIndex = 16
        Me.lblupdates.Text = "Free upgrades for 000 days"
        Me.lblupdates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdClose.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.cmdClose.Location = New System.Drawing.Point(389, 17)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(87, 25)
        Me.cmdClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmdClose.TabIndex = 18
        Me.cmdClose.Text = "&Close"
        '
        'vmdClose
        '
        Me.vmdClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.vmdClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.vmdClose.FadeEffect = False
        Me.vmdClose.FocusCuesEnabled = False
        Me.vmdClose.Location = New System.Drawing.Point(371, 19)
        Me.vmdClose.Name = "vmdClose"
        Me.vmdClose.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.vmdClose.ShowSubItems = False
        Me.vmdClose.Size = New System.Drawing.Size(93, 24)
        Me.vmdClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.vmdClose.TabIndex = 18
        Me.vmdClose.Text = "&Close"
        '
        'PanelEx2
        '
        Me.PanelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.PanelEx2.Controls.Add(Me.vmdClose)
        Me.PanelEx2.Controls.Add(Me.lblVersion)
        Me.PanelEx2.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelEx2.Location = New System.Drawing.Point(0, 227)
        Me.PanelEx2.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Size = New System.Drawing.Size(473, 51)
        Me.PanelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx2.Style.BackColor1.Alpha = CType(200, Byte)
        Me.PanelEx2.Style.BackColor1.Color = System.Drawing.Color.Azure
        Me.PanelEx2.Style.BackColor2.Color = System.Drawing.Color.CornflowerBlue
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.BorderWidth = 0
        Me.PanelEx2.Style.CornerDiameter = 10
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        Me.PanelEx2.TabIndex = 29
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(473, 278)
        Me.Controls.Add(Me.PanelEx2)
        Me.Controls.Add(Me.lblupdates)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lnkURL)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblSerialNum)
        Me.Controls.Add(Me.lblRegName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About VNCScan Console"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
