<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWindowsPasswordWizard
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWindowsPasswordWizard))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard
        Me.WizardWelcomePage1 = New ActiproSoftware.Wizard.WizardWelcomePage
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.WizardPage1 = New ActiproSoftware.Wizard.WizardPage
        Me.AuthGroup = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDomain = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWinPassword = New System.Windows.Forms.TextBox
        Me.txtWinUserName = New System.Windows.Forms.TextBox
        Me.chkUseAlternate = New System.Windows.Forms.RadioButton
        Me.chkUseCurrent = New System.Windows.Forms.RadioButton
        Me.WizardPage2 = New ActiproSoftware.Wizard.WizardPage
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtNewUserName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.WizardPage3 = New ActiproSoftware.Wizard.WizardPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstComputers = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.WizardPage4 = New ActiproSoftware.Wizard.WizardPage
        Me.lstStatus = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNewPassword2 = New System.Windows.Forms.TextBox
        Me.Wizard1.SuspendLayout()
        Me.WizardWelcomePage1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.AuthGroup.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.ButtonFlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Wizard1.CancelButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Controls.Add(Me.WizardWelcomePage1)
        Me.Wizard1.Controls.Add(Me.WizardPage1)
        Me.Wizard1.Controls.Add(Me.WizardPage2)
        Me.Wizard1.Controls.Add(Me.WizardPage3)
        Me.Wizard1.Controls.Add(Me.WizardPage4)
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderImage = CType(resources.GetObject("Wizard1.HeaderImage"), System.Drawing.Image)
        Me.Wizard1.HelpButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.PageCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardWelcomePage1, Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4})
        Me.Wizard1.Size = New System.Drawing.Size(524, 398)
        Me.Wizard1.TabIndex = 0
        '
        'WizardWelcomePage1
        '
        Me.WizardWelcomePage1.BackColor = System.Drawing.SystemColors.Window
        Me.WizardWelcomePage1.Controls.Add(Me.Label3)
        Me.WizardWelcomePage1.Controls.Add(Me.Label2)
        Me.WizardWelcomePage1.Controls.Add(Me.Label1)
        Me.WizardWelcomePage1.IsInteriorPage = False
        Me.WizardWelcomePage1.Location = New System.Drawing.Point(0, 0)
        Me.WizardWelcomePage1.Name = "WizardWelcomePage1"
        Me.WizardWelcomePage1.PageCaption = ""
        Me.WizardWelcomePage1.PageDescription = ""
        Me.WizardWelcomePage1.Size = New System.Drawing.Size(524, 358)
        Me.WizardWelcomePage1.TabIndex = 13
        Me.WizardWelcomePage1.WatermarkImage = CType(resources.GetObject("WizardWelcomePage1.WatermarkImage"), System.Drawing.Image)
        Me.WizardWelcomePage1.WatermarkImageLocation = New System.Drawing.Point(15, 18)
        Me.WizardWelcomePage1.WatermarkImageSize = New System.Drawing.Size(150, 25)
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 330)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To continue, click Next."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(178, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(316, 244)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(176, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(309, 55)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Welcome to the Selrolio Remote Windows Password Wizard"
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.AuthGroup)
        Me.WizardPage1.Controls.Add(Me.chkUseAlternate)
        Me.WizardPage1.Controls.Add(Me.chkUseCurrent)
        Me.WizardPage1.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageCaption = "Administrative Authentication"
        Me.WizardPage1.PageDescription = "If you need to supply an account with the proper access, this is the place"
        Me.WizardPage1.Size = New System.Drawing.Size(490, 267)
        Me.WizardPage1.TabIndex = 14
        '
        'AuthGroup
        '
        Me.AuthGroup.Controls.Add(Me.Label25)
        Me.AuthGroup.Controls.Add(Me.Label17)
        Me.AuthGroup.Controls.Add(Me.txtDomain)
        Me.AuthGroup.Controls.Add(Me.Label14)
        Me.AuthGroup.Controls.Add(Me.Label15)
        Me.AuthGroup.Controls.Add(Me.txtWinPassword)
        Me.AuthGroup.Controls.Add(Me.txtWinUserName)
        Me.AuthGroup.Enabled = False
        Me.AuthGroup.Location = New System.Drawing.Point(17, 59)
        Me.AuthGroup.Name = "AuthGroup"
        Me.AuthGroup.Size = New System.Drawing.Size(452, 168)
        Me.AuthGroup.TabIndex = 2
        Me.AuthGroup.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(145, 121)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(182, 13)
        Me.Label25.TabIndex = 23
        Me.Label25.Text = "%HOST% or blank = not on a domain"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(64, 98)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 15)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Domain:"
        '
        'txtDomain
        '
        Me.txtDomain.Location = New System.Drawing.Point(124, 97)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.Size = New System.Drawing.Size(288, 20)
        Me.txtDomain.TabIndex = 21
        Me.txtDomain.Text = "%HOST%"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(54, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 15)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Password:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(40, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 15)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Login Name:"
        '
        'txtWinPassword
        '
        Me.txtWinPassword.Location = New System.Drawing.Point(124, 66)
        Me.txtWinPassword.Name = "txtWinPassword"
        Me.txtWinPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWinPassword.Size = New System.Drawing.Size(288, 20)
        Me.txtWinPassword.TabIndex = 18
        '
        'txtWinUserName
        '
        Me.txtWinUserName.Location = New System.Drawing.Point(124, 35)
        Me.txtWinUserName.Name = "txtWinUserName"
        Me.txtWinUserName.Size = New System.Drawing.Size(288, 20)
        Me.txtWinUserName.TabIndex = 17
        '
        'chkUseAlternate
        '
        Me.chkUseAlternate.AutoSize = True
        Me.chkUseAlternate.Location = New System.Drawing.Point(17, 36)
        Me.chkUseAlternate.Name = "chkUseAlternate"
        Me.chkUseAlternate.Size = New System.Drawing.Size(176, 17)
        Me.chkUseAlternate.TabIndex = 1
        Me.chkUseAlternate.Text = "Use Alternate Credentials Below"
        Me.chkUseAlternate.UseVisualStyleBackColor = True
        '
        'chkUseCurrent
        '
        Me.chkUseCurrent.AutoSize = True
        Me.chkUseCurrent.Checked = True
        Me.chkUseCurrent.Location = New System.Drawing.Point(17, 13)
        Me.chkUseCurrent.Name = "chkUseCurrent"
        Me.chkUseCurrent.Size = New System.Drawing.Size(136, 17)
        Me.chkUseCurrent.TabIndex = 0
        Me.chkUseCurrent.TabStop = True
        Me.chkUseCurrent.Text = "Use Current Credentials"
        Me.chkUseCurrent.UseVisualStyleBackColor = True
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.Label7)
        Me.WizardPage2.Controls.Add(Me.GroupBox1)
        Me.WizardPage2.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageCaption = "Account to change"
        Me.WizardPage2.PageDescription = "What account on the remote computer to change?"
        Me.WizardPage2.Size = New System.Drawing.Size(490, 267)
        Me.WizardPage2.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(57, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(395, 39)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Type in the name of an account on the remote computer to reset the password for." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The password textbox sh" & _
            "ould contain the new password for the user account."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtNewPassword2)
        Me.GroupBox1.Controls.Add(Me.txtNewUserName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtNewPassword)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(459, 129)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User information to change:"
        '
        'txtNewUserName
        '
        Me.txtNewUserName.Location = New System.Drawing.Point(128, 24)
        Me.txtNewUserName.Name = "txtNewUserName"
        Me.txtNewUserName.Size = New System.Drawing.Size(280, 20)
        Me.txtNewUserName.TabIndex = 0
        Me.txtNewUserName.Text = "Administrator"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(42, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "New Password:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(59, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "User Name:"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(128, 56)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(280, 20)
        Me.txtNewPassword.TabIndex = 1
        '
        'WizardPage3
        '
        Me.WizardPage3.Controls.Add(Me.Label4)
        Me.WizardPage3.Controls.Add(Me.GroupBox2)
        Me.WizardPage3.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.PageCaption = "Ready To Go!"
        Me.WizardPage3.PageDescription = "We have what we need and we're ready to roll"
        Me.WizardPage3.Size = New System.Drawing.Size(490, 267)
        Me.WizardPage3.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 230)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(292, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Press Next to reset the password on the computers in this list"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstComputers)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(483, 213)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Computers To Manage:"
        '
        'lstComputers
        '
        Me.lstComputers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstComputers.LargeImageList = Me.ImageList1
        Me.lstComputers.Location = New System.Drawing.Point(3, 16)
        Me.lstComputers.Name = "lstComputers"
        Me.lstComputers.Size = New System.Drawing.Size(477, 194)
        Me.lstComputers.SmallImageList = Me.ImageList1
        Me.lstComputers.TabIndex = 0
        Me.lstComputers.UseCompatibleStateImageBehavior = False
        Me.lstComputers.View = System.Windows.Forms.View.List
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "explorer_exe_Ico13_ico_Ico1.ico")
        '
        'WizardPage4
        '
        Me.WizardPage4.Controls.Add(Me.lstStatus)
        Me.WizardPage4.Controls.Add(Me.cmdPrint)
        Me.WizardPage4.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage4.Name = "WizardPage4"
        Me.WizardPage4.PageCaption = "Changing Passwords"
        Me.WizardPage4.PageDescription = ""
        Me.WizardPage4.Size = New System.Drawing.Size(490, 267)
        Me.WizardPage4.TabIndex = 17
        '
        'lstStatus
        '
        Me.lstStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstStatus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstStatus.Location = New System.Drawing.Point(0, 0)
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(490, 233)
        Me.lstStatus.SmallImageList = Me.ImageList2
        Me.lstStatus.TabIndex = 0
        Me.lstStatus.UseCompatibleStateImageBehavior = False
        Me.lstStatus.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Status"
        Me.ColumnHeader1.Width = 485
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "hnetwiz_dll_Ico23_ico_Ico1.ico")
        Me.ImageList2.Images.SetKeyName(1, "netplwiz_dll_Ico7_ico_Ico1.ico")
        Me.ImageList2.Images.SetKeyName(2, "shell32_dll_Ico1503_ico_Ico1.ico")
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(409, 239)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 18
        Me.cmdPrint.Text = "&Print Log"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Repeat Password:"
        '
        'txtNewPassword2
        '
        Me.txtNewPassword2.Location = New System.Drawing.Point(128, 86)
        Me.txtNewPassword2.Name = "txtNewPassword2"
        Me.txtNewPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword2.Size = New System.Drawing.Size(280, 20)
        Me.txtNewPassword2.TabIndex = 7
        '
        'frmWindowsPasswordWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 398)
        Me.Controls.Add(Me.Wizard1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWindowsPasswordWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selrolio Windows Password Changer"
        Me.Wizard1.ResumeLayout(False)
        Me.Wizard1.PerformLayout()
        Me.WizardWelcomePage1.ResumeLayout(False)
        Me.WizardWelcomePage1.PerformLayout()
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.AuthGroup.ResumeLayout(False)
        Me.AuthGroup.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WizardPage1 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents chkUseCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents AuthGroup As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseAlternate As System.Windows.Forms.RadioButton
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWinPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtWinUserName As System.Windows.Forms.TextBox
    Friend WithEvents WizardPage2 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents WizardPage3 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstComputers As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNewUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents WizardPage4 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lstStatus As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword2 As System.Windows.Forms.TextBox
End Class
