<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartupWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartupWizard))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard
        Me.WizardWelcomePage1 = New ActiproSoftware.Wizard.WizardWelcomePage
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.WizardPage1 = New ActiproSoftware.Wizard.WizardPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtVncViewer = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmdLocateViewer = New System.Windows.Forms.Button
        Me.WizardPage2 = New ActiproSoftware.Wizard.WizardPage
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmdFindXML = New System.Windows.Forms.Button
        Me.txtXMLPath = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.WizardPage3 = New ActiproSoftware.Wizard.WizardPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtSwitches = New System.Windows.Forms.TextBox
        Me.Wizard1.SuspendLayout()
        Me.WizardWelcomePage1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderImage = CType(resources.GetObject("Wizard1.HeaderImage"), System.Drawing.Image)
        Me.Wizard1.HelpButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonBackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.PageCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardWelcomePage1, Me.WizardPage1, Me.WizardPage2, Me.WizardPage3})
        Me.Wizard1.Size = New System.Drawing.Size(480, 320)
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
        Me.WizardWelcomePage1.Size = New System.Drawing.Size(480, 280)
        Me.WizardWelcomePage1.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To continue, click Next."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(178, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(290, 244)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "This wizard will walk you through getting VNCScan up and running quickly." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "First, w" & _
            "e will set the default file locations."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(176, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(309, 55)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selrolio VNCScan StartUp Wizard"
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.GroupBox5)
        Me.WizardPage1.Controls.Add(Me.Label4)
        Me.WizardPage1.Controls.Add(Me.txtVncViewer)
        Me.WizardPage1.Controls.Add(Me.Label16)
        Me.WizardPage1.Controls.Add(Me.cmdLocateViewer)
        Me.WizardPage1.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageCaption = "File Locations"
        Me.WizardPage1.PageDescription = "VNCViewer.exe is the program used to remotely control desktops"
        Me.WizardPage1.Size = New System.Drawing.Size(446, 189)
        Me.WizardPage1.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(440, 67)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "VNCScan ships with a default VNC VIewer.  If you have another VNC viewer that yo" & _
            "u wish to use, specify the location here." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Custom Switches" & _
            " example: -8bit -shared"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtVncViewer
        '
        Me.txtVncViewer.Location = New System.Drawing.Point(6, 105)
        Me.txtVncViewer.Name = "txtVncViewer"
        Me.txtVncViewer.Size = New System.Drawing.Size(365, 20)
        Me.txtVncViewer.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 13)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Location of vncviewer.exe"
        '
        'cmdLocateViewer
        '
        Me.cmdLocateViewer.Location = New System.Drawing.Point(377, 103)
        Me.cmdLocateViewer.Name = "cmdLocateViewer"
        Me.cmdLocateViewer.Size = New System.Drawing.Size(55, 23)
        Me.cmdLocateViewer.TabIndex = 4
        Me.cmdLocateViewer.Text = "Find"
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.txtXMLPath)
        Me.WizardPage2.Controls.Add(Me.Label5)
        Me.WizardPage2.Controls.Add(Me.Label17)
        Me.WizardPage2.Controls.Add(Me.cmdFindXML)
        Me.WizardPage2.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageCaption = "File Locations"
        Me.WizardPage2.PageDescription = "Groups.xml stores all of your managed groups and related settings."
        Me.WizardPage2.Size = New System.Drawing.Size(446, 189)
        Me.WizardPage2.TabIndex = 15
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(3, 90)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(276, 23)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Location of groups.xml"
        '
        'cmdFindXML
        '
        Me.cmdFindXML.Location = New System.Drawing.Point(377, 102)
        Me.cmdFindXML.Name = "cmdFindXML"
        Me.cmdFindXML.Size = New System.Drawing.Size(55, 23)
        Me.cmdFindXML.TabIndex = 5
        Me.cmdFindXML.Text = "Find"
        '
        'txtXMLPath
        '
        Me.txtXMLPath.Location = New System.Drawing.Point(6, 105)
        Me.txtXMLPath.Name = "txtXMLPath"
        Me.txtXMLPath.Size = New System.Drawing.Size(365, 20)
        Me.txtXMLPath.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(440, 51)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "By default, your groups.xml file is located in the VNCScan program folder.  If yo" & _
            "u would like to share your data on a network, you can specify the location here." & _
            ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WizardPage3
        '
        Me.WizardPage3.Location = New System.Drawing.Point(17, 76)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Size = New System.Drawing.Size(446, 189)
        Me.WizardPage3.TabIndex = 16
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtSwitches)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 131)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(432, 52)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Custom VNC Viewer Command Line Switches"
        '
        'txtSwitches
        '
        Me.txtSwitches.Location = New System.Drawing.Point(10, 20)
        Me.txtSwitches.Name = "txtSwitches"
        Me.txtSwitches.Size = New System.Drawing.Size(408, 20)
        Me.txtSwitches.TabIndex = 4
        '
        'frmStartupWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 320)
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmStartupWizard"
        Me.Text = "Selrolio VNCScan Startup Wizard"
        Me.Wizard1.ResumeLayout(False)
        Me.Wizard1.PerformLayout()
        Me.WizardWelcomePage1.ResumeLayout(False)
        Me.WizardWelcomePage1.PerformLayout()
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WizardPage1 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents txtVncViewer As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdLocateViewer As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents WizardPage2 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents txtXMLPath As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdFindXML As System.Windows.Forms.Button
    Friend WithEvents WizardPage3 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSwitches As System.Windows.Forms.TextBox

End Class
