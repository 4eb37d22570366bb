Partial Class frmDownloadpsexec
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardPage1 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WizardPage2 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lststatus As System.Windows.Forms.ListBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownloadpsexec))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard
        Me.WizardPage1 = New ActiproSoftware.Wizard.WizardPage
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.WizardPage2 = New ActiproSoftware.Wizard.WizardPage
        Me.lststatus = New System.Windows.Forms.ListBox
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.ButtonFlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Wizard1.CancelButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Controls.Add(Me.WizardPage1)
        Me.Wizard1.Controls.Add(Me.WizardPage2)
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FormAcceptButton = ActiproSoftware.Wizard.WizardAcceptButtonDefault.True
        Me.Wizard1.HeaderImage = CType(resources.GetObject("Wizard1.HeaderImage"), System.Drawing.Image)
        Me.Wizard1.HelpButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HelpButtonTabStop = False
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.PageCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardPage1, Me.WizardPage2})
        Me.Wizard1.Size = New System.Drawing.Size(440, 342)
        Me.Wizard1.TabIndex = 0
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.PictureBox1)
        Me.WizardPage1.Controls.Add(Me.Label1)
        Me.WizardPage1.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageCaption = "Support files download wizard"
        Me.WizardPage1.PageDescription = "Microsoft PsExec is used for remote scripting and VNC deployment"
        Me.WizardPage1.PageTitleBarText = "Download PSEXEC"
        Me.WizardPage1.Size = New System.Drawing.Size(406, 211)
        Me.WizardPage1.TabIndex = 13
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(133, 132)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(149, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(254, 182)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Due to the PsExec distribution license, you will need to use this wizard to download PsExec.exe for use with Northwind VENM Console."
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.lststatus)
        Me.WizardPage2.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageCaption = "Performing operations"
        Me.WizardPage2.PageDescription = "In this screen, we will download the file for you and unzip it into the correct locations"
        Me.WizardPage2.Size = New System.Drawing.Size(406, 211)
        Me.WizardPage2.TabIndex = 14
        '
        'lststatus
        '
        Me.lststatus.Location = New System.Drawing.Point(16, 24)
        Me.lststatus.Name = "lststatus"
        Me.lststatus.Size = New System.Drawing.Size(368, 160)
        Me.lststatus.TabIndex = 0
        '
        'frmDownloadpsexec
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 342)
        Me.Controls.Add(Me.Wizard1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDownloadpsexec"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VNCScan Support file download Manager"
        Me.TopMost = True
        Me.Wizard1.ResumeLayout(False)
        Me.Wizard1.PerformLayout()
        Me.WizardPage1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
