<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportAD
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

    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardPage1 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents WizardPage2 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents WizardPage3 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstStatus As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstComputers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkResolve As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportAD))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard()
        Me.WizardPage1 = New ActiproSoftware.Wizard.WizardPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDomainName = New NCI.Windows.Controls.PromptedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdApplyDomain = New System.Windows.Forms.Button()
        Me.chkResolve = New System.Windows.Forms.CheckBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtOU = New NCI.Windows.Controls.PromptedTextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lstComputers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.WizardPage2 = New ActiproSoftware.Wizard.WizardPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbGroups = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.WizardPage3 = New ActiproSoftware.Wizard.WizardPage()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstStatus = New System.Windows.Forms.ListBox()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.ButtonFlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Wizard1.CancelButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Controls.Add(Me.WizardPage1)
        Me.Wizard1.Controls.Add(Me.WizardPage2)
        Me.Wizard1.Controls.Add(Me.WizardPage3)
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.FinishButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderImage = Nothing
        Me.Wizard1.HelpButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3})
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.GroupBox4)
        Me.WizardPage1.Controls.Add(Me.lblStatus)
        Me.WizardPage1.Controls.Add(Me.GroupBox3)
        Me.WizardPage1.HelpButtonVisible = False
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.Name = "WizardPage1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtDomainName)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.cmdApplyDomain)
        Me.GroupBox4.Controls.Add(Me.chkResolve)
        Me.GroupBox4.Controls.Add(Me.cmdBrowse)
        Me.GroupBox4.Controls.Add(Me.txtOU)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtDomainName
        '
        Me.txtDomainName.FocusSelect = True
        resources.ApplyResources(Me.txtDomainName, "txtDomainName")
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.PromptFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDomainName.PromptForeColor = System.Drawing.SystemColors.GrayText
        Me.txtDomainName.PromptText = "domain.com"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmdApplyDomain
        '
        resources.ApplyResources(Me.cmdApplyDomain, "cmdApplyDomain")
        Me.cmdApplyDomain.Name = "cmdApplyDomain"
        '
        'chkResolve
        '
        resources.ApplyResources(Me.chkResolve, "chkResolve")
        Me.chkResolve.Name = "chkResolve"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.cmdBrowse, "cmdBrowse")
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtOU
        '
        Me.txtOU.FocusSelect = True
        resources.ApplyResources(Me.txtOU, "txtOU")
        Me.txtOU.Name = "txtOU"
        Me.txtOU.PromptFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOU.PromptForeColor = System.Drawing.SystemColors.GrayText
        Me.txtOU.PromptText = "CN=Computers,DC=Domain,DC=com"
        '
        'lblStatus
        '
        Me.lblStatus.AutoEllipsis = True
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.BackColor = System.Drawing.Color.Red
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Name = "lblStatus"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lstComputers)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lstComputers
        '
        Me.lstComputers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        resources.ApplyResources(Me.lstComputers, "lstComputers")
        Me.lstComputers.LargeImageList = Me.ImageList1
        Me.lstComputers.Name = "lstComputers"
        Me.lstComputers.SmallImageList = Me.ImageList1
        Me.lstComputers.UseCompatibleStateImageBehavior = False
        Me.lstComputers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.GroupBox1)
        Me.WizardPage2.HelpButtonVisible = False
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        Me.WizardPage2.Name = "WizardPage2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbGroups)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbGroups
        '
        resources.ApplyResources(Me.cmbGroups, "cmbGroups")
        Me.cmbGroups.Name = "cmbGroups"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'WizardPage3
        '
        Me.WizardPage3.Controls.Add(Me.txtGroupName)
        Me.WizardPage3.Controls.Add(Me.Label3)
        Me.WizardPage3.Controls.Add(Me.lstStatus)
        Me.WizardPage3.HelpButtonVisible = False
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.Name = "WizardPage3"
        '
        'txtGroupName
        '
        resources.ApplyResources(Me.txtGroupName, "txtGroupName")
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lstStatus
        '
        resources.ApplyResources(Me.lstStatus, "lstStatus")
        Me.lstStatus.Name = "lstStatus"
        '
        'frmImportAD
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmImportAD"
        Me.Wizard1.ResumeLayout(False)
        Me.Wizard1.PerformLayout()
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOU As NCI.Windows.Controls.PromptedTextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDomainName As NCI.Windows.Controls.PromptedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdApplyDomain As System.Windows.Forms.Button

End Class
