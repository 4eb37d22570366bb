Partial Class frmComputerProperties
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComputerProperties))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbDSM = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtmsLoginPassword = New System.Windows.Forms.TextBox()
        Me.txtmsLoginName = New System.Windows.Forms.TextBox()
        Me.cmbencryption = New System.Windows.Forms.ComboBox()
        Me.chkUseStandardLogin = New System.Windows.Forms.RadioButton()
        Me.chkuseWindowsLogin = New System.Windows.Forms.RadioButton()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkCommandLine = New System.Windows.Forms.RadioButton()
        Me.chkDefaultSwitches = New System.Windows.Forms.RadioButton()
        Me.txtCommandLine = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbScale = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdBrowseForViewer = New System.Windows.Forms.Button()
        Me.txtViewerPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPortNumber = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHostName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControlEX1 = New System.Windows.Forms.TabControl()
        Me.tbNetwork = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.txtIconNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkOverrideAction = New System.Windows.Forms.RadioButton()
        Me.chkDefaultAction = New System.Windows.Forms.RadioButton()
        Me.cmbLaunchAction = New System.Windows.Forms.ComboBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.cmdResolveMac = New System.Windows.Forms.Button()
        Me.chkResolveFromIP = New System.Windows.Forms.Button()
        Me.cmdDNS = New System.Windows.Forms.Button()
        Me.txtMAC = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkUseIP = New System.Windows.Forms.CheckBox()
        Me.tbLog = New System.Windows.Forms.TabPage()
        Me.lstLog = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgConnectLogs = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdPrintConnectionLogs = New System.Windows.Forms.Button()
        Me.tbVNC = New System.Windows.Forms.TabPage()
        Me.tbTerminal = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.lstEnableStatus = New System.Windows.Forms.ListBox()
        Me.cmdEnableTS = New System.Windows.Forms.Button()
        Me.lblTSDetected = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkOverrideTS = New System.Windows.Forms.CheckBox()
        Me.grpRDP = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.MonitorPic = New System.Windows.Forms.PictureBox()
        Me.lblResolution = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkNLA = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRDPLogin = New System.Windows.Forms.TextBox()
        Me.txtRDPPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtRDPPort = New System.Windows.Forms.TextBox()
        Me.chkConsole = New System.Windows.Forms.CheckBox()
        Me.chkFullScreen = New System.Windows.Forms.CheckBox()
        Me.chkCompression = New System.Windows.Forms.CheckBox()
        Me.chkCacheBitmaps = New System.Windows.Forms.CheckBox()
        Me.tbMaintenanceLogs = New System.Windows.Forms.TabPage()
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane()
        Me.lstMaintLogs = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgMaintLogs = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdDeleteEntry = New System.Windows.Forms.Button()
        Me.cmdPrintList = New System.Windows.Forms.Button()
        Me.cmdNewEntry = New System.Windows.Forms.Button()
        Me.tbWindows = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtWinPassword = New System.Windows.Forms.TextBox()
        Me.txtWinUserName = New System.Windows.Forms.TextBox()
        Me.tbInventory = New System.Windows.Forms.TabPage()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmbUserName = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbCompany = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.txtPurchaseDate = New System.Windows.Forms.TextBox()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tpBackgroundScanning = New System.Windows.Forms.TabPage()
        Me.chkInheritbgScans = New System.Windows.Forms.CheckBox()
        Me.chkNoBackgroundScans = New System.Windows.Forms.CheckBox()
        Me.grpBgScans = New System.Windows.Forms.GroupBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.cmbScripts = New System.Windows.Forms.ComboBox()
        Me.chkOnlineScript = New System.Windows.Forms.CheckBox()
        Me.chkConnectOnUp = New System.Windows.Forms.CheckBox()
        Me.chkOnlineEmail = New System.Windows.Forms.CheckBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.cmbCommands = New System.Windows.Forms.ComboBox()
        Me.chkRunCommand = New System.Windows.Forms.CheckBox()
        Me.chkOfflineEmail = New System.Windows.Forms.CheckBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkPing = New System.Windows.Forms.CheckBox()
        Me.chkRDP = New System.Windows.Forms.CheckBox()
        Me.chkVNC = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.IP1 = New DevComponents.Editors.IpAddressInput()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabControlEX1.SuspendLayout()
        Me.tbNetwork.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.txtIconNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tbLog.SuspendLayout()
        Me.tbVNC.SuspendLayout()
        Me.tbTerminal.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.grpRDP.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonitorPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tbMaintenanceLogs.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.tbWindows.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.tbInventory.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.tpBackgroundScanning.SuspendLayout()
        Me.grpBgScans.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.IP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox14)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label29)
        Me.GroupBox14.Controls.Add(Me.cmbDSM)
        Me.GroupBox14.Controls.Add(Me.Label5)
        Me.GroupBox14.Controls.Add(Me.Label12)
        Me.GroupBox14.Controls.Add(Me.Label26)
        Me.GroupBox14.Controls.Add(Me.txtmsLoginPassword)
        Me.GroupBox14.Controls.Add(Me.txtmsLoginName)
        Me.GroupBox14.Controls.Add(Me.cmbencryption)
        Me.GroupBox14.Controls.Add(Me.chkUseStandardLogin)
        Me.GroupBox14.Controls.Add(Me.chkuseWindowsLogin)
        Me.GroupBox14.Controls.Add(Me.txtPassword)
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'cmbDSM
        '
        Me.cmbDSM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDSM, "cmbDSM")
        Me.cmbDSM.Name = "cmbDSM"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'txtmsLoginPassword
        '
        resources.ApplyResources(Me.txtmsLoginPassword, "txtmsLoginPassword")
        Me.txtmsLoginPassword.Name = "txtmsLoginPassword"
        '
        'txtmsLoginName
        '
        resources.ApplyResources(Me.txtmsLoginName, "txtmsLoginName")
        Me.txtmsLoginName.Name = "txtmsLoginName"
        '
        'cmbencryption
        '
        Me.cmbencryption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbencryption.Items.AddRange(New Object() {resources.GetString("cmbencryption.Items"), resources.GetString("cmbencryption.Items1"), resources.GetString("cmbencryption.Items2")})
        resources.ApplyResources(Me.cmbencryption, "cmbencryption")
        Me.cmbencryption.Name = "cmbencryption"
        '
        'chkUseStandardLogin
        '
        resources.ApplyResources(Me.chkUseStandardLogin, "chkUseStandardLogin")
        Me.chkUseStandardLogin.Checked = True
        Me.chkUseStandardLogin.Name = "chkUseStandardLogin"
        Me.chkUseStandardLogin.TabStop = True
        Me.chkUseStandardLogin.UseVisualStyleBackColor = True
        '
        'chkuseWindowsLogin
        '
        resources.ApplyResources(Me.chkuseWindowsLogin, "chkuseWindowsLogin")
        Me.chkuseWindowsLogin.Name = "chkuseWindowsLogin"
        Me.chkuseWindowsLogin.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkCommandLine)
        Me.GroupBox4.Controls.Add(Me.chkDefaultSwitches)
        Me.GroupBox4.Controls.Add(Me.txtCommandLine)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'chkCommandLine
        '
        resources.ApplyResources(Me.chkCommandLine, "chkCommandLine")
        Me.chkCommandLine.Name = "chkCommandLine"
        Me.chkCommandLine.UseVisualStyleBackColor = True
        '
        'chkDefaultSwitches
        '
        resources.ApplyResources(Me.chkDefaultSwitches, "chkDefaultSwitches")
        Me.chkDefaultSwitches.Checked = True
        Me.chkDefaultSwitches.Name = "chkDefaultSwitches"
        Me.chkDefaultSwitches.TabStop = True
        Me.chkDefaultSwitches.UseVisualStyleBackColor = True
        '
        'txtCommandLine
        '
        Me.txtCommandLine.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtCommandLine, "txtCommandLine")
        Me.txtCommandLine.Name = "txtCommandLine"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbScale)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.cmdBrowseForViewer)
        Me.GroupBox5.Controls.Add(Me.txtViewerPath)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtPortNumber)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'cmbScale
        '
        Me.cmbScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScale.Items.AddRange(New Object() {resources.GetString("cmbScale.Items"), resources.GetString("cmbScale.Items1"), resources.GetString("cmbScale.Items2"), resources.GetString("cmbScale.Items3"), resources.GetString("cmbScale.Items4")})
        resources.ApplyResources(Me.cmbScale, "cmbScale")
        Me.cmbScale.Name = "cmbScale"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'cmdBrowseForViewer
        '
        resources.ApplyResources(Me.cmdBrowseForViewer, "cmdBrowseForViewer")
        Me.cmdBrowseForViewer.Name = "cmdBrowseForViewer"
        Me.cmdBrowseForViewer.UseVisualStyleBackColor = True
        '
        'txtViewerPath
        '
        resources.ApplyResources(Me.txtViewerPath, "txtViewerPath")
        Me.txtViewerPath.Name = "txtViewerPath"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'txtPortNumber
        '
        Me.txtPortNumber.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtPortNumber, "txtPortNumber")
        Me.txtPortNumber.Name = "txtPortNumber"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'txtHostName
        '
        Me.txtHostName.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtHostName, "txtHostName")
        Me.txtHostName.Name = "txtHostName"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'TabControlEX1
        '
        Me.TabControlEX1.Controls.Add(Me.tbNetwork)
        Me.TabControlEX1.Controls.Add(Me.tbLog)
        Me.TabControlEX1.Controls.Add(Me.tbVNC)
        Me.TabControlEX1.Controls.Add(Me.tbTerminal)
        Me.TabControlEX1.Controls.Add(Me.tbMaintenanceLogs)
        Me.TabControlEX1.Controls.Add(Me.tbWindows)
        Me.TabControlEX1.Controls.Add(Me.tbInventory)
        Me.TabControlEX1.Controls.Add(Me.tpBackgroundScanning)
        resources.ApplyResources(Me.TabControlEX1, "TabControlEX1")
        Me.TabControlEX1.ImageList = Me.ImageList1
        Me.TabControlEX1.Multiline = True
        Me.TabControlEX1.Name = "TabControlEX1"
        Me.TabControlEX1.SelectedIndex = 0
        Me.TabControlEX1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        'tbNetwork
        '
        Me.tbNetwork.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.tbNetwork, "tbNetwork")
        Me.tbNetwork.Name = "tbNetwork"
        Me.tbNetwork.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupBox15)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblPreview)
        Me.GroupBox15.Controls.Add(Me.txtIconNumber)
        Me.GroupBox15.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'lblPreview
        '
        Me.lblPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        Me.lblPreview.Name = "lblPreview"
        '
        'txtIconNumber
        '
        resources.ApplyResources(Me.txtIconNumber, "txtIconNumber")
        Me.txtIconNumber.Name = "txtIconNumber"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkOverrideAction)
        Me.GroupBox8.Controls.Add(Me.chkDefaultAction)
        Me.GroupBox8.Controls.Add(Me.cmbLaunchAction)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'chkOverrideAction
        '
        resources.ApplyResources(Me.chkOverrideAction, "chkOverrideAction")
        Me.chkOverrideAction.Name = "chkOverrideAction"
        Me.chkOverrideAction.UseVisualStyleBackColor = True
        '
        'chkDefaultAction
        '
        resources.ApplyResources(Me.chkDefaultAction, "chkDefaultAction")
        Me.chkDefaultAction.Checked = True
        Me.chkDefaultAction.Name = "chkDefaultAction"
        Me.chkDefaultAction.TabStop = True
        Me.chkDefaultAction.UseVisualStyleBackColor = True
        '
        'cmbLaunchAction
        '
        Me.cmbLaunchAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLaunchAction, "cmbLaunchAction")
        Me.cmbLaunchAction.Items.AddRange(New Object() {resources.GetString("cmbLaunchAction.Items"), resources.GetString("cmbLaunchAction.Items1")})
        Me.cmbLaunchAction.Name = "cmbLaunchAction"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.IP1)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.txtComment)
        Me.GroupBox7.Controls.Add(Me.cmdResolveMac)
        Me.GroupBox7.Controls.Add(Me.chkResolveFromIP)
        Me.GroupBox7.Controls.Add(Me.cmdDNS)
        Me.GroupBox7.Controls.Add(Me.txtHostName)
        Me.GroupBox7.Controls.Add(Me.txtMAC)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.chkUseIP)
        Me.GroupBox7.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'txtComment
        '
        Me.txtComment.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        '
        'cmdResolveMac
        '
        resources.ApplyResources(Me.cmdResolveMac, "cmdResolveMac")
        Me.cmdResolveMac.Name = "cmdResolveMac"
        Me.cmdResolveMac.UseVisualStyleBackColor = True
        '
        'chkResolveFromIP
        '
        resources.ApplyResources(Me.chkResolveFromIP, "chkResolveFromIP")
        Me.chkResolveFromIP.Name = "chkResolveFromIP"
        Me.chkResolveFromIP.UseVisualStyleBackColor = True
        '
        'cmdDNS
        '
        resources.ApplyResources(Me.cmdDNS, "cmdDNS")
        Me.cmdDNS.Name = "cmdDNS"
        Me.cmdDNS.UseVisualStyleBackColor = True
        '
        'txtMAC
        '
        Me.txtMAC.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMAC, "txtMAC")
        Me.txtMAC.Name = "txtMAC"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'chkUseIP
        '
        Me.chkUseIP.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.chkUseIP, "chkUseIP")
        Me.chkUseIP.ForeColor = System.Drawing.Color.Black
        Me.chkUseIP.Name = "chkUseIP"
        Me.chkUseIP.UseVisualStyleBackColor = False
        '
        'tbLog
        '
        Me.tbLog.Controls.Add(Me.lstLog)
        Me.tbLog.Controls.Add(Me.cmdPrintConnectionLogs)
        resources.ApplyResources(Me.tbLog, "tbLog")
        Me.tbLog.Name = "tbLog"
        Me.tbLog.UseVisualStyleBackColor = True
        '
        'lstLog
        '
        Me.lstLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        resources.ApplyResources(Me.lstLog, "lstLog")
        Me.lstLog.Name = "lstLog"
        Me.lstLog.SmallImageList = Me.imgConnectLogs
        Me.lstLog.UseCompatibleStateImageBehavior = False
        Me.lstLog.View = System.Windows.Forms.View.Details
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
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'imgConnectLogs
        '
        Me.imgConnectLogs.ImageStream = CType(resources.GetObject("imgConnectLogs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgConnectLogs.TransparentColor = System.Drawing.Color.Transparent
        Me.imgConnectLogs.Images.SetKeyName(0, "")
        Me.imgConnectLogs.Images.SetKeyName(1, "")
        '
        'cmdPrintConnectionLogs
        '
        Me.cmdPrintConnectionLogs.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.cmdPrintConnectionLogs, "cmdPrintConnectionLogs")
        Me.cmdPrintConnectionLogs.Name = "cmdPrintConnectionLogs"
        Me.cmdPrintConnectionLogs.UseVisualStyleBackColor = False
        '
        'tbVNC
        '
        Me.tbVNC.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.tbVNC, "tbVNC")
        Me.tbVNC.Name = "tbVNC"
        Me.tbVNC.UseVisualStyleBackColor = True
        '
        'tbTerminal
        '
        Me.tbTerminal.Controls.Add(Me.GroupBox13)
        Me.tbTerminal.Controls.Add(Me.chkOverrideTS)
        Me.tbTerminal.Controls.Add(Me.grpRDP)
        resources.ApplyResources(Me.tbTerminal, "tbTerminal")
        Me.tbTerminal.Name = "tbTerminal"
        Me.tbTerminal.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.lstEnableStatus)
        Me.GroupBox13.Controls.Add(Me.cmdEnableTS)
        Me.GroupBox13.Controls.Add(Me.lblTSDetected)
        Me.GroupBox13.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'lstEnableStatus
        '
        resources.ApplyResources(Me.lstEnableStatus, "lstEnableStatus")
        Me.lstEnableStatus.Name = "lstEnableStatus"
        '
        'cmdEnableTS
        '
        resources.ApplyResources(Me.cmdEnableTS, "cmdEnableTS")
        Me.cmdEnableTS.Name = "cmdEnableTS"
        '
        'lblTSDetected
        '
        resources.ApplyResources(Me.lblTSDetected, "lblTSDetected")
        Me.lblTSDetected.Name = "lblTSDetected"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chkOverrideTS
        '
        resources.ApplyResources(Me.chkOverrideTS, "chkOverrideTS")
        Me.chkOverrideTS.Name = "chkOverrideTS"
        '
        'grpRDP
        '
        Me.grpRDP.Controls.Add(Me.GroupBox11)
        Me.grpRDP.Controls.Add(Me.GroupBox10)
        Me.grpRDP.Controls.Add(Me.GroupBox9)
        resources.ApplyResources(Me.grpRDP, "grpRDP")
        Me.grpRDP.Name = "grpRDP"
        Me.grpRDP.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.TrackBar1)
        Me.GroupBox11.Controls.Add(Me.MonitorPic)
        Me.GroupBox11.Controls.Add(Me.lblResolution)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 1
        resources.ApplyResources(Me.TrackBar1, "TrackBar1")
        Me.TrackBar1.Maximum = 4
        Me.TrackBar1.Name = "TrackBar1"
        '
        'MonitorPic
        '
        resources.ApplyResources(Me.MonitorPic, "MonitorPic")
        Me.MonitorPic.Name = "MonitorPic"
        Me.MonitorPic.TabStop = False
        '
        'lblResolution
        '
        resources.ApplyResources(Me.lblResolution, "lblResolution")
        Me.lblResolution.Name = "lblResolution"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkNLA)
        Me.GroupBox10.Controls.Add(Me.Label9)
        Me.GroupBox10.Controls.Add(Me.Label8)
        Me.GroupBox10.Controls.Add(Me.txtRDPLogin)
        Me.GroupBox10.Controls.Add(Me.txtRDPPassword)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'chkNLA
        '
        resources.ApplyResources(Me.chkNLA, "chkNLA")
        Me.chkNLA.Name = "chkNLA"
        Me.chkNLA.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtRDPLogin
        '
        resources.ApplyResources(Me.txtRDPLogin, "txtRDPLogin")
        Me.txtRDPLogin.Name = "txtRDPLogin"
        '
        'txtRDPPassword
        '
        resources.ApplyResources(Me.txtRDPPassword, "txtRDPPassword")
        Me.txtRDPPassword.Name = "txtRDPPassword"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.txtRDPPort)
        Me.GroupBox9.Controls.Add(Me.chkConsole)
        Me.GroupBox9.Controls.Add(Me.chkFullScreen)
        Me.GroupBox9.Controls.Add(Me.chkCompression)
        Me.GroupBox9.Controls.Add(Me.chkCacheBitmaps)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtRDPPort
        '
        resources.ApplyResources(Me.txtRDPPort, "txtRDPPort")
        Me.txtRDPPort.Name = "txtRDPPort"
        '
        'chkConsole
        '
        resources.ApplyResources(Me.chkConsole, "chkConsole")
        Me.chkConsole.Name = "chkConsole"
        '
        'chkFullScreen
        '
        resources.ApplyResources(Me.chkFullScreen, "chkFullScreen")
        Me.chkFullScreen.Name = "chkFullScreen"
        '
        'chkCompression
        '
        resources.ApplyResources(Me.chkCompression, "chkCompression")
        Me.chkCompression.Name = "chkCompression"
        '
        'chkCacheBitmaps
        '
        resources.ApplyResources(Me.chkCacheBitmaps, "chkCacheBitmaps")
        Me.chkCacheBitmaps.Name = "chkCacheBitmaps"
        '
        'tbMaintenanceLogs
        '
        Me.tbMaintenanceLogs.Controls.Add(Me.XpCaptionPane1)
        Me.tbMaintenanceLogs.Controls.Add(Me.cmdDeleteEntry)
        Me.tbMaintenanceLogs.Controls.Add(Me.cmdPrintList)
        Me.tbMaintenanceLogs.Controls.Add(Me.cmdNewEntry)
        resources.ApplyResources(Me.tbMaintenanceLogs, "tbMaintenanceLogs")
        Me.tbMaintenanceLogs.Name = "tbMaintenanceLogs"
        Me.tbMaintenanceLogs.UseVisualStyleBackColor = True
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.CaptionControl.Dock = CType(resources.GetObject("XpCaptionPane1.CaptionControl.Dock"), System.Windows.Forms.DockStyle)
        Me.XpCaptionPane1.CaptionControl.Font = CType(resources.GetObject("XpCaptionPane1.CaptionControl.Font"), System.Drawing.Font)
        Me.XpCaptionPane1.CaptionControl.Location = CType(resources.GetObject("XpCaptionPane1.CaptionControl.Location"), System.Drawing.Point)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = CType(resources.GetObject("XpCaptionPane1.CaptionControl.Size"), System.Drawing.Size)
        Me.XpCaptionPane1.CaptionControl.TabIndex = CType(resources.GetObject("XpCaptionPane1.CaptionControl.TabIndex"), Integer)
        Me.XpCaptionPane1.CaptionControl.Text = resources.GetString("XpCaptionPane1.CaptionControl.Text")
        Me.XpCaptionPane1.CaptionText = "Maintenance Entries"
        Me.XpCaptionPane1.Controls.Add(Me.lstMaintLogs)
        resources.ApplyResources(Me.XpCaptionPane1, "XpCaptionPane1")
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        '
        'lstMaintLogs
        '
        resources.ApplyResources(Me.lstMaintLogs, "lstMaintLogs")
        Me.lstMaintLogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lstMaintLogs.FullRowSelect = True
        Me.lstMaintLogs.Name = "lstMaintLogs"
        Me.lstMaintLogs.SmallImageList = Me.imgMaintLogs
        Me.lstMaintLogs.UseCompatibleStateImageBehavior = False
        Me.lstMaintLogs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'imgMaintLogs
        '
        Me.imgMaintLogs.ImageStream = CType(resources.GetObject("imgMaintLogs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMaintLogs.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMaintLogs.Images.SetKeyName(0, "")
        '
        'cmdDeleteEntry
        '
        Me.cmdDeleteEntry.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.cmdDeleteEntry, "cmdDeleteEntry")
        Me.cmdDeleteEntry.Name = "cmdDeleteEntry"
        Me.cmdDeleteEntry.UseVisualStyleBackColor = False
        '
        'cmdPrintList
        '
        Me.cmdPrintList.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.cmdPrintList, "cmdPrintList")
        Me.cmdPrintList.Name = "cmdPrintList"
        Me.cmdPrintList.UseVisualStyleBackColor = False
        '
        'cmdNewEntry
        '
        Me.cmdNewEntry.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.cmdNewEntry, "cmdNewEntry")
        Me.cmdNewEntry.Name = "cmdNewEntry"
        Me.cmdNewEntry.UseVisualStyleBackColor = False
        '
        'tbWindows
        '
        Me.tbWindows.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.tbWindows, "tbWindows")
        Me.tbWindows.Name = "tbWindows"
        Me.tbWindows.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.GroupBox12)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label25)
        Me.GroupBox12.Controls.Add(Me.Label23)
        Me.GroupBox12.Controls.Add(Me.txtDomain)
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Controls.Add(Me.Label15)
        Me.GroupBox12.Controls.Add(Me.txtWinPassword)
        Me.GroupBox12.Controls.Add(Me.txtWinUserName)
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtDomain
        '
        resources.ApplyResources(Me.txtDomain, "txtDomain")
        Me.txtDomain.Name = "txtDomain"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtWinPassword
        '
        resources.ApplyResources(Me.txtWinPassword, "txtWinPassword")
        Me.txtWinPassword.Name = "txtWinPassword"
        '
        'txtWinUserName
        '
        resources.ApplyResources(Me.txtWinUserName, "txtWinUserName")
        Me.txtWinUserName.Name = "txtWinUserName"
        '
        'tbInventory
        '
        Me.tbInventory.Controls.Add(Me.GroupBox18)
        Me.tbInventory.Controls.Add(Me.GroupBox17)
        Me.tbInventory.Controls.Add(Me.GroupBox16)
        resources.ApplyResources(Me.tbInventory, "tbInventory")
        Me.tbInventory.Name = "tbInventory"
        Me.tbInventory.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.txtTelephone)
        Me.GroupBox18.Controls.Add(Me.Label22)
        Me.GroupBox18.Controls.Add(Me.txtFullName)
        Me.GroupBox18.Controls.Add(Me.txtEmail)
        Me.GroupBox18.Controls.Add(Me.Label19)
        Me.GroupBox18.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.GroupBox18, "GroupBox18")
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.TabStop = False
        '
        'txtTelephone
        '
        resources.ApplyResources(Me.txtTelephone, "txtTelephone")
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.ReadOnly = True
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtFullName
        '
        resources.ApplyResources(Me.txtFullName, "txtFullName")
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.ReadOnly = True
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.cmdEdit)
        Me.GroupBox17.Controls.Add(Me.cmbUserName)
        Me.GroupBox17.Controls.Add(Me.Label21)
        Me.GroupBox17.Controls.Add(Me.cmbCompany)
        Me.GroupBox17.Controls.Add(Me.Label20)
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        '
        'cmdEdit
        '
        resources.ApplyResources(Me.cmdEdit, "cmdEdit")
        Me.cmdEdit.Name = "cmdEdit"
        '
        'cmbUserName
        '
        resources.ApplyResources(Me.cmbUserName, "cmbUserName")
        Me.cmbUserName.Name = "cmbUserName"
        Me.cmbUserName.Sorted = True
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCompany, "cmbCompany")
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Sorted = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.txtPurchaseDate)
        Me.GroupBox16.Controls.Add(Me.txtLocation)
        Me.GroupBox16.Controls.Add(Me.Label18)
        Me.GroupBox16.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'txtPurchaseDate
        '
        resources.ApplyResources(Me.txtPurchaseDate, "txtPurchaseDate")
        Me.txtPurchaseDate.Name = "txtPurchaseDate"
        '
        'txtLocation
        '
        resources.ApplyResources(Me.txtLocation, "txtLocation")
        Me.txtLocation.Name = "txtLocation"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'tpBackgroundScanning
        '
        Me.tpBackgroundScanning.Controls.Add(Me.chkInheritbgScans)
        Me.tpBackgroundScanning.Controls.Add(Me.chkNoBackgroundScans)
        Me.tpBackgroundScanning.Controls.Add(Me.grpBgScans)
        resources.ApplyResources(Me.tpBackgroundScanning, "tpBackgroundScanning")
        Me.tpBackgroundScanning.Name = "tpBackgroundScanning"
        Me.tpBackgroundScanning.UseVisualStyleBackColor = True
        '
        'chkInheritbgScans
        '
        resources.ApplyResources(Me.chkInheritbgScans, "chkInheritbgScans")
        Me.chkInheritbgScans.Checked = True
        Me.chkInheritbgScans.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInheritbgScans.Name = "chkInheritbgScans"
        '
        'chkNoBackgroundScans
        '
        resources.ApplyResources(Me.chkNoBackgroundScans, "chkNoBackgroundScans")
        Me.chkNoBackgroundScans.Name = "chkNoBackgroundScans"
        '
        'grpBgScans
        '
        Me.grpBgScans.Controls.Add(Me.GroupBox19)
        Me.grpBgScans.Controls.Add(Me.GroupBox20)
        Me.grpBgScans.Controls.Add(Me.GroupBox21)
        resources.ApplyResources(Me.grpBgScans, "grpBgScans")
        Me.grpBgScans.Name = "grpBgScans"
        Me.grpBgScans.TabStop = False
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.cmbScripts)
        Me.GroupBox19.Controls.Add(Me.chkOnlineScript)
        Me.GroupBox19.Controls.Add(Me.chkConnectOnUp)
        Me.GroupBox19.Controls.Add(Me.chkOnlineEmail)
        resources.ApplyResources(Me.GroupBox19, "GroupBox19")
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.TabStop = False
        '
        'cmbScripts
        '
        Me.cmbScripts.FormattingEnabled = True
        resources.ApplyResources(Me.cmbScripts, "cmbScripts")
        Me.cmbScripts.Name = "cmbScripts"
        '
        'chkOnlineScript
        '
        resources.ApplyResources(Me.chkOnlineScript, "chkOnlineScript")
        Me.chkOnlineScript.Name = "chkOnlineScript"
        Me.chkOnlineScript.UseVisualStyleBackColor = True
        '
        'chkConnectOnUp
        '
        resources.ApplyResources(Me.chkConnectOnUp, "chkConnectOnUp")
        Me.chkConnectOnUp.Name = "chkConnectOnUp"
        Me.chkConnectOnUp.UseVisualStyleBackColor = True
        '
        'chkOnlineEmail
        '
        resources.ApplyResources(Me.chkOnlineEmail, "chkOnlineEmail")
        Me.chkOnlineEmail.Name = "chkOnlineEmail"
        Me.chkOnlineEmail.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.cmbCommands)
        Me.GroupBox20.Controls.Add(Me.chkRunCommand)
        Me.GroupBox20.Controls.Add(Me.chkOfflineEmail)
        resources.ApplyResources(Me.GroupBox20, "GroupBox20")
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.TabStop = False
        '
        'cmbCommands
        '
        Me.cmbCommands.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCommands, "cmbCommands")
        Me.cmbCommands.Name = "cmbCommands"
        '
        'chkRunCommand
        '
        resources.ApplyResources(Me.chkRunCommand, "chkRunCommand")
        Me.chkRunCommand.Name = "chkRunCommand"
        Me.chkRunCommand.UseVisualStyleBackColor = True
        '
        'chkOfflineEmail
        '
        resources.ApplyResources(Me.chkOfflineEmail, "chkOfflineEmail")
        Me.chkOfflineEmail.Name = "chkOfflineEmail"
        Me.chkOfflineEmail.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label28)
        Me.GroupBox21.Controls.Add(Me.chkPing)
        Me.GroupBox21.Controls.Add(Me.chkRDP)
        Me.GroupBox21.Controls.Add(Me.chkVNC)
        resources.ApplyResources(Me.GroupBox21, "GroupBox21")
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.TabStop = False
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'chkPing
        '
        resources.ApplyResources(Me.chkPing, "chkPing")
        Me.chkPing.Checked = True
        Me.chkPing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPing.Name = "chkPing"
        Me.chkPing.UseVisualStyleBackColor = True
        '
        'chkRDP
        '
        resources.ApplyResources(Me.chkRDP, "chkRDP")
        Me.chkRDP.Name = "chkRDP"
        Me.chkRDP.UseVisualStyleBackColor = True
        '
        'chkVNC
        '
        resources.ApplyResources(Me.chkVNC, "chkVNC")
        Me.chkVNC.Name = "chkVNC"
        Me.chkVNC.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "control_panel.png")
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.cmdOK)
        Me.GroupBox3.Controls.Add(Me.cmdCancel)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'IP1
        '
        Me.IP1.AutoOverwrite = True
        '
        '
        '
        Me.IP1.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.IP1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.IP1.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.IP1.ButtonFreeText.Visible = True
        resources.ApplyResources(Me.IP1, "IP1")
        Me.IP1.Name = "IP1"
        Me.IP1.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'frmComputerProperties
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TabControlEX1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmComputerProperties"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabControlEX1.ResumeLayout(False)
        Me.tbNetwork.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.txtIconNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.tbLog.ResumeLayout(False)
        Me.tbVNC.ResumeLayout(False)
        Me.tbTerminal.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.grpRDP.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonitorPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.tbMaintenanceLogs.ResumeLayout(False)
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.tbWindows.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.tbInventory.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.tpBackgroundScanning.ResumeLayout(False)
        Me.tpBackgroundScanning.PerformLayout()
        Me.grpBgScans.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.IP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
