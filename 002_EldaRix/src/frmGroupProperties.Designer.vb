Partial Class frmGroupProperties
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupProperties))
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmdRefreshCompanies = New System.Windows.Forms.Button()
        Me.cmdNewCompany = New System.Windows.Forms.Button()
        Me.cmbCompany = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdEditCompany = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtExcludes = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtWordFilter = New System.Windows.Forms.TextBox()
        Me.chkWordFilter = New System.Windows.Forms.CheckBox()
        Me.chkTSOverRide = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chkNLA = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtRDPPassword = New System.Windows.Forms.TextBox()
        Me.txtRDPLogin = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblResolution = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.MonitorPic = New System.Windows.Forms.PictureBox()
        Me.chkFullScreen = New System.Windows.Forms.CheckBox()
        Me.chkCompression = New System.Windows.Forms.CheckBox()
        Me.chkCacheBitmaps = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkConsole = New System.Windows.Forms.CheckBox()
        Me.chkReconnect = New System.Windows.Forms.CheckBox()
        Me.chkScrolling = New System.Windows.Forms.CheckBox()
        Me.chkRedirectHDD = New System.Windows.Forms.CheckBox()
        Me.chkRedirectLPT = New System.Windows.Forms.CheckBox()
        Me.chkRedirectCom = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkPingEverything = New System.Windows.Forms.CheckBox()
        Me.chkLoggedOn = New System.Windows.Forms.CheckBox()
        Me.chkWOLFirst = New System.Windows.Forms.CheckBox()
        Me.chkMacAddress = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtRDPPort = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ipEnd = New IPAddressControlLib.IPAddressControl()
        Me.ipStart = New IPAddressControlLib.IPAddressControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtThreads = New System.Windows.Forms.NumericUpDown()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTimeOut = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdViewerPath = New System.Windows.Forms.Button()
        Me.chkUseIP = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkUseDSM = New System.Windows.Forms.CheckBox()
        Me.chkCheckBeforeConnect = New System.Windows.Forms.CheckBox()
        Me.chkPromptForNewLog = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtWinPassword = New System.Windows.Forms.TextBox()
        Me.txtWinUserName = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbConnectAction = New System.Windows.Forms.ComboBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.r_DoNothing1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.cmbProfile = New System.Windows.Forms.ComboBox()
        Me.r_PushVNC = New System.Windows.Forms.RadioButton()
        Me.r_StartVNC = New System.Windows.Forms.RadioButton()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.r_DoNothing2 = New System.Windows.Forms.RadioButton()
        Me.r_RemoveVNC = New System.Windows.Forms.RadioButton()
        Me.r_StopVNC = New System.Windows.Forms.RadioButton()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MenuCommand1 = New Crownwood.Magic.Menus.MenuCommand()
        Me.SettingsPane = New WRM.Windows.Forms.PropertyTree()
        Me.pVNCScanOptions = New WRM.Windows.Forms.PropertyPane()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbTag = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pScanningOptions = New WRM.Windows.Forms.PropertyPane()
        Me.pBackgroundScans = New WRM.Windows.Forms.PropertyPane()
        Me.chkNoBackgroundScans = New System.Windows.Forms.CheckBox()
        Me.grpBgScans = New System.Windows.Forms.GroupBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.cmbScripts = New System.Windows.Forms.ComboBox()
        Me.chkOnlineScript = New System.Windows.Forms.CheckBox()
        Me.chkConnectOnUp = New System.Windows.Forms.CheckBox()
        Me.chkOnlineEmail = New System.Windows.Forms.CheckBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.cmbCommands = New System.Windows.Forms.ComboBox()
        Me.chkRunCommand = New System.Windows.Forms.CheckBox()
        Me.chkOfflineEmail = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkPing = New System.Windows.Forms.CheckBox()
        Me.chkRDP = New System.Windows.Forms.CheckBox()
        Me.chkVNC = New System.Windows.Forms.CheckBox()
        Me.pVNCSettings = New WRM.Windows.Forms.PropertyPane()
        Me.txtSwitches = New NCI.Windows.Controls.PromptedTextBox()
        Me.txtViewerPath = New NCI.Windows.Controls.PromptedTextBox()
        Me.txtRepeater = New NCI.Windows.Controls.PromptedTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtmsLoginPassword = New System.Windows.Forms.TextBox()
        Me.txtmsLoginName = New System.Windows.Forms.TextBox()
        Me.chkUseStandardLogin = New System.Windows.Forms.RadioButton()
        Me.chkuseWindowsLogin = New System.Windows.Forms.RadioButton()
        Me.txtVNCPassword = New System.Windows.Forms.TextBox()
        Me.pConnectActions = New WRM.Windows.Forms.PropertyPane()
        Me.pWindowsLogin = New WRM.Windows.Forms.PropertyPane()
        Me.pfiltering = New WRM.Windows.Forms.PropertyPane()
        Me.pTerminalServices = New WRM.Windows.Forms.PropertyPane()
        Me.chkforce = New System.Windows.Forms.CheckBox()
        Me.chkScan = New System.Windows.Forms.CheckBox()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonitorPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtThreads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.SettingsPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsPane.SuspendLayout()
        CType(Me.pVNCScanOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pVNCScanOptions.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pScanningOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pScanningOptions.SuspendLayout()
        CType(Me.pBackgroundScans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pBackgroundScans.SuspendLayout()
        Me.grpBgScans.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.pVNCSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pVNCSettings.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pConnectActions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pConnectActions.SuspendLayout()
        CType(Me.pWindowsLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pWindowsLogin.SuspendLayout()
        CType(Me.pfiltering, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pfiltering.SuspendLayout()
        CType(Me.pTerminalServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pTerminalServices.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGroupName
        '
        resources.ApplyResources(Me.txtGroupName, "txtGroupName")
        Me.txtGroupName.Name = "txtGroupName"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdRefreshCompanies)
        Me.GroupBox5.Controls.Add(Me.cmdNewCompany)
        Me.GroupBox5.Controls.Add(Me.cmbCompany)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.cmdEditCompany)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'cmdRefreshCompanies
        '
        resources.ApplyResources(Me.cmdRefreshCompanies, "cmdRefreshCompanies")
        Me.cmdRefreshCompanies.Name = "cmdRefreshCompanies"
        '
        'cmdNewCompany
        '
        resources.ApplyResources(Me.cmdNewCompany, "cmdNewCompany")
        Me.cmdNewCompany.Name = "cmdNewCompany"
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCompany, "cmbCompany")
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Sorted = True
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'cmdEditCompany
        '
        resources.ApplyResources(Me.cmdEditCompany, "cmdEditCompany")
        Me.cmdEditCompany.Name = "cmdEditCompany"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtExcludes)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.txtWordFilter)
        Me.GroupBox4.Controls.Add(Me.chkWordFilter)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtExcludes
        '
        resources.ApplyResources(Me.txtExcludes, "txtExcludes")
        Me.txtExcludes.Name = "txtExcludes"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtWordFilter
        '
        resources.ApplyResources(Me.txtWordFilter, "txtWordFilter")
        Me.txtWordFilter.Name = "txtWordFilter"
        '
        'chkWordFilter
        '
        resources.ApplyResources(Me.chkWordFilter, "chkWordFilter")
        Me.chkWordFilter.Name = "chkWordFilter"
        '
        'chkTSOverRide
        '
        resources.ApplyResources(Me.chkTSOverRide, "chkTSOverRide")
        Me.chkTSOverRide.Name = "chkTSOverRide"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkNLA)
        Me.GroupBox9.Controls.Add(Me.Label21)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Controls.Add(Me.txtRDPPassword)
        Me.GroupBox9.Controls.Add(Me.txtRDPLogin)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'chkNLA
        '
        resources.ApplyResources(Me.chkNLA, "chkNLA")
        Me.chkNLA.Name = "chkNLA"
        Me.chkNLA.UseVisualStyleBackColor = True
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtRDPPassword
        '
        resources.ApplyResources(Me.txtRDPPassword, "txtRDPPassword")
        Me.txtRDPPassword.Name = "txtRDPPassword"
        '
        'txtRDPLogin
        '
        resources.ApplyResources(Me.txtRDPLogin, "txtRDPLogin")
        Me.txtRDPLogin.Name = "txtRDPLogin"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblResolution)
        Me.GroupBox6.Controls.Add(Me.TrackBar1)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.MonitorPic)
        Me.GroupBox6.Controls.Add(Me.chkFullScreen)
        Me.GroupBox6.Controls.Add(Me.chkCompression)
        Me.GroupBox6.Controls.Add(Me.chkCacheBitmaps)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'lblResolution
        '
        resources.ApplyResources(Me.lblResolution, "lblResolution")
        Me.lblResolution.Name = "lblResolution"
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 1
        resources.ApplyResources(Me.TrackBar1, "TrackBar1")
        Me.TrackBar1.Maximum = 4
        Me.TrackBar1.Name = "TrackBar1"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'MonitorPic
        '
        resources.ApplyResources(Me.MonitorPic, "MonitorPic")
        Me.MonitorPic.Name = "MonitorPic"
        Me.MonitorPic.TabStop = False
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
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkConsole)
        Me.GroupBox10.Controls.Add(Me.chkReconnect)
        Me.GroupBox10.Controls.Add(Me.chkScrolling)
        Me.GroupBox10.Controls.Add(Me.chkRedirectHDD)
        Me.GroupBox10.Controls.Add(Me.chkRedirectLPT)
        Me.GroupBox10.Controls.Add(Me.chkRedirectCom)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'chkConsole
        '
        resources.ApplyResources(Me.chkConsole, "chkConsole")
        Me.chkConsole.Name = "chkConsole"
        '
        'chkReconnect
        '
        resources.ApplyResources(Me.chkReconnect, "chkReconnect")
        Me.chkReconnect.Name = "chkReconnect"
        '
        'chkScrolling
        '
        resources.ApplyResources(Me.chkScrolling, "chkScrolling")
        Me.chkScrolling.Name = "chkScrolling"
        '
        'chkRedirectHDD
        '
        resources.ApplyResources(Me.chkRedirectHDD, "chkRedirectHDD")
        Me.chkRedirectHDD.Name = "chkRedirectHDD"
        '
        'chkRedirectLPT
        '
        resources.ApplyResources(Me.chkRedirectLPT, "chkRedirectLPT")
        Me.chkRedirectLPT.Name = "chkRedirectLPT"
        '
        'chkRedirectCom
        '
        resources.ApplyResources(Me.chkRedirectCom, "chkRedirectCom")
        Me.chkRedirectCom.Name = "chkRedirectCom"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "search_server.png")
        Me.ImageList1.Images.SetKeyName(1, "VNC.ico")
        Me.ImageList1.Images.SetKeyName(2, "QsWinamp1.png")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "forward.png")
        Me.ImageList1.Images.SetKeyName(7, "control_panel.png")
        '
        'chkPingEverything
        '
        resources.ApplyResources(Me.chkPingEverything, "chkPingEverything")
        Me.chkPingEverything.Name = "chkPingEverything"
        '
        'chkLoggedOn
        '
        resources.ApplyResources(Me.chkLoggedOn, "chkLoggedOn")
        Me.chkLoggedOn.Checked = True
        Me.chkLoggedOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLoggedOn.Name = "chkLoggedOn"
        '
        'chkWOLFirst
        '
        resources.ApplyResources(Me.chkWOLFirst, "chkWOLFirst")
        Me.chkWOLFirst.Name = "chkWOLFirst"
        '
        'chkMacAddress
        '
        resources.ApplyResources(Me.chkMacAddress, "chkMacAddress")
        Me.chkMacAddress.Checked = True
        Me.chkMacAddress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMacAddress.Name = "chkMacAddress"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtRDPPort)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.ipEnd)
        Me.GroupBox2.Controls.Add(Me.ipStart)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtThreads)
        Me.GroupBox2.Controls.Add(Me.txtPort)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtTimeOut)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'txtRDPPort
        '
        resources.ApplyResources(Me.txtRDPPort, "txtRDPPort")
        Me.txtRDPPort.Name = "txtRDPPort"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'ipEnd
        '
        Me.ipEnd.AllowInternalTab = False
        Me.ipEnd.AutoHeight = True
        Me.ipEnd.BackColor = System.Drawing.SystemColors.Window
        Me.ipEnd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ipEnd, "ipEnd")
        Me.ipEnd.MinimumSize = New System.Drawing.Size(87, 20)
        Me.ipEnd.Name = "ipEnd"
        Me.ipEnd.ReadOnly = False
        '
        'ipStart
        '
        Me.ipStart.AllowInternalTab = False
        Me.ipStart.AutoHeight = True
        Me.ipStart.BackColor = System.Drawing.SystemColors.Window
        Me.ipStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipStart.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ipStart, "ipStart")
        Me.ipStart.MinimumSize = New System.Drawing.Size(87, 20)
        Me.ipStart.Name = "ipStart"
        Me.ipStart.ReadOnly = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtThreads
        '
        resources.ApplyResources(Me.txtThreads, "txtThreads")
        Me.txtThreads.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtThreads.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtThreads.Name = "txtThreads"
        Me.txtThreads.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'txtPort
        '
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.Name = "txtPort"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtTimeOut
        '
        resources.ApplyResources(Me.txtTimeOut, "txtTimeOut")
        Me.txtTimeOut.Name = "txtTimeOut"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'cmdViewerPath
        '
        resources.ApplyResources(Me.cmdViewerPath, "cmdViewerPath")
        Me.cmdViewerPath.Name = "cmdViewerPath"
        Me.cmdViewerPath.UseVisualStyleBackColor = True
        '
        'chkUseIP
        '
        Me.chkUseIP.Checked = True
        Me.chkUseIP.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkUseIP, "chkUseIP")
        Me.chkUseIP.Name = "chkUseIP"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'chkUseDSM
        '
        resources.ApplyResources(Me.chkUseDSM, "chkUseDSM")
        Me.chkUseDSM.Name = "chkUseDSM"
        '
        'chkCheckBeforeConnect
        '
        resources.ApplyResources(Me.chkCheckBeforeConnect, "chkCheckBeforeConnect")
        Me.chkCheckBeforeConnect.Name = "chkCheckBeforeConnect"
        '
        'chkPromptForNewLog
        '
        resources.ApplyResources(Me.chkPromptForNewLog, "chkPromptForNewLog")
        Me.chkPromptForNewLog.Name = "chkPromptForNewLog"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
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
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        '
        'cmdCancel
        '
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Name = "cmdCancel"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkMacAddress)
        Me.GroupBox7.Controls.Add(Me.chkPingEverything)
        Me.GroupBox7.Controls.Add(Me.chkLoggedOn)
        Me.GroupBox7.Controls.Add(Me.chkWOLFirst)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label20)
        Me.GroupBox12.Controls.Add(Me.cmbConnectAction)
        Me.GroupBox12.Controls.Add(Me.Label16)
        Me.GroupBox12.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'cmbConnectAction
        '
        Me.cmbConnectAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbConnectAction, "cmbConnectAction")
        Me.cmbConnectAction.Name = "cmbConnectAction"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.r_DoNothing1)
        Me.GroupBox8.Controls.Add(Me.GroupBox13)
        Me.GroupBox8.Controls.Add(Me.r_PushVNC)
        Me.GroupBox8.Controls.Add(Me.r_StartVNC)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'r_DoNothing1
        '
        resources.ApplyResources(Me.r_DoNothing1, "r_DoNothing1")
        Me.r_DoNothing1.Name = "r_DoNothing1"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cmbProfile)
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'cmbProfile
        '
        Me.cmbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbProfile, "cmbProfile")
        Me.cmbProfile.Name = "cmbProfile"
        '
        'r_PushVNC
        '
        resources.ApplyResources(Me.r_PushVNC, "r_PushVNC")
        Me.r_PushVNC.Name = "r_PushVNC"
        '
        'r_StartVNC
        '
        resources.ApplyResources(Me.r_StartVNC, "r_StartVNC")
        Me.r_StartVNC.Name = "r_StartVNC"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.r_DoNothing2)
        Me.GroupBox14.Controls.Add(Me.r_RemoveVNC)
        Me.GroupBox14.Controls.Add(Me.r_StopVNC)
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'r_DoNothing2
        '
        resources.ApplyResources(Me.r_DoNothing2, "r_DoNothing2")
        Me.r_DoNothing2.Name = "r_DoNothing2"
        '
        'r_RemoveVNC
        '
        resources.ApplyResources(Me.r_RemoveVNC, "r_RemoveVNC")
        Me.r_RemoveVNC.Name = "r_RemoveVNC"
        '
        'r_StopVNC
        '
        resources.ApplyResources(Me.r_StopVNC, "r_StopVNC")
        Me.r_StopVNC.Name = "r_StopVNC"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label25)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Controls.Add(Me.txtDomain)
        Me.GroupBox11.Controls.Add(Me.Label8)
        Me.GroupBox11.Controls.Add(Me.Label14)
        Me.GroupBox11.Controls.Add(Me.Label15)
        Me.GroupBox11.Controls.Add(Me.txtWinPassword)
        Me.GroupBox11.Controls.Add(Me.txtWinUserName)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtDomain
        '
        resources.ApplyResources(Me.txtDomain, "txtDomain")
        Me.txtDomain.Name = "txtDomain"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'MenuCommand1
        '
        resources.ApplyResources(Me.MenuCommand1, "MenuCommand1")
        '
        'SettingsPane
        '
        Me.SettingsPane.ImageIndex = 1
        Me.SettingsPane.ImageList = Me.ImageList1
        Me.SettingsPane.Indent = 19
        resources.ApplyResources(Me.SettingsPane, "SettingsPane")
        Me.SettingsPane.Name = "SettingsPane"
        Me.SettingsPane.SelectedImageIndex = 1
        Me.SettingsPane.ShowLines = False
        Me.SettingsPane.ShowPlusMinus = False
        Me.SettingsPane.ShowRootLines = False
        Me.SettingsPane.SplitterColor = System.Drawing.SystemColors.AppWorkspace
        Me.SettingsPane.SplitterLeft = 184
        Me.SettingsPane.PaneNodes.Add(Me.pVNCScanOptions, 0, 6, 6)
        '
        'pVNCScanOptions
        '
        Me.pVNCScanOptions.Controls.Add(Me.GroupBox3)
        Me.pVNCScanOptions.ImageIndex = 6
        Me.pVNCScanOptions.Name = "pVNCScanOptions"
        Me.pVNCScanOptions.SelectedImageIndex = 6
        resources.ApplyResources(Me.pVNCScanOptions, "pVNCScanOptions")
        Me.pVNCScanOptions.PaneNodes.Add(Me.pScanningOptions, 0, 0, 0)
        Me.pVNCScanOptions.PaneNodes.Add(Me.pBackgroundScans, 1, 7, 7)
        Me.pVNCScanOptions.PaneNodes.Add(Me.pVNCSettings, 2, 1, 1)
        Me.pVNCScanOptions.PaneNodes.Add(Me.pConnectActions, 3, 2, 2)
        Me.pVNCScanOptions.PaneNodes.Add(Me.pWindowsLogin, 4, 3, 3)
        Me.pVNCScanOptions.PaneNodes.Add(Me.pfiltering, 5, 5, 5)
        Me.pVNCScanOptions.PaneNodes.Add(Me.pTerminalServices, 6, 4, 4)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkforce)
        Me.GroupBox3.Controls.Add(Me.cmbTag)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtGroupName)
        Me.GroupBox3.Controls.Add(Me.lblGroupName)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'cmbTag
        '
        Me.cmbTag.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTag, "cmbTag")
        Me.cmbTag.Name = "cmbTag"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'lblGroupName
        '
        resources.ApplyResources(Me.lblGroupName, "lblGroupName")
        Me.lblGroupName.Name = "lblGroupName"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'pScanningOptions
        '
        Me.pScanningOptions.Controls.Add(Me.GroupBox7)
        Me.pScanningOptions.Controls.Add(Me.GroupBox2)
        Me.pScanningOptions.ImageIndex = 0
        Me.pScanningOptions.Name = "pScanningOptions"
        Me.pScanningOptions.SelectedImageIndex = 0
        resources.ApplyResources(Me.pScanningOptions, "pScanningOptions")
        '
        'pBackgroundScans
        '
        Me.pBackgroundScans.Controls.Add(Me.chkNoBackgroundScans)
        Me.pBackgroundScans.Controls.Add(Me.grpBgScans)
        Me.pBackgroundScans.ImageIndex = 7
        Me.pBackgroundScans.Name = "pBackgroundScans"
        Me.pBackgroundScans.SelectedImageIndex = 7
        resources.ApplyResources(Me.pBackgroundScans, "pBackgroundScans")
        '
        'chkNoBackgroundScans
        '
        resources.ApplyResources(Me.chkNoBackgroundScans, "chkNoBackgroundScans")
        Me.chkNoBackgroundScans.Name = "chkNoBackgroundScans"
        '
        'grpBgScans
        '
        Me.grpBgScans.Controls.Add(Me.GroupBox17)
        Me.grpBgScans.Controls.Add(Me.GroupBox16)
        Me.grpBgScans.Controls.Add(Me.GroupBox15)
        resources.ApplyResources(Me.grpBgScans, "grpBgScans")
        Me.grpBgScans.Name = "grpBgScans"
        Me.grpBgScans.TabStop = False
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.cmbScripts)
        Me.GroupBox17.Controls.Add(Me.chkOnlineScript)
        Me.GroupBox17.Controls.Add(Me.chkConnectOnUp)
        Me.GroupBox17.Controls.Add(Me.chkOnlineEmail)
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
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
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.cmbCommands)
        Me.GroupBox16.Controls.Add(Me.chkRunCommand)
        Me.GroupBox16.Controls.Add(Me.chkOfflineEmail)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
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
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label3)
        Me.GroupBox15.Controls.Add(Me.chkPing)
        Me.GroupBox15.Controls.Add(Me.chkRDP)
        Me.GroupBox15.Controls.Add(Me.chkVNC)
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        'pVNCSettings
        '
        Me.pVNCSettings.Controls.Add(Me.txtSwitches)
        Me.pVNCSettings.Controls.Add(Me.txtViewerPath)
        Me.pVNCSettings.Controls.Add(Me.txtRepeater)
        Me.pVNCSettings.Controls.Add(Me.Label28)
        Me.pVNCSettings.Controls.Add(Me.GroupBox1)
        Me.pVNCSettings.Controls.Add(Me.Label13)
        Me.pVNCSettings.Controls.Add(Me.chkCheckBeforeConnect)
        Me.pVNCSettings.Controls.Add(Me.cmdViewerPath)
        Me.pVNCSettings.Controls.Add(Me.chkPromptForNewLog)
        Me.pVNCSettings.Controls.Add(Me.chkUseIP)
        Me.pVNCSettings.Controls.Add(Me.chkUseDSM)
        Me.pVNCSettings.Controls.Add(Me.Label2)
        Me.pVNCSettings.ImageIndex = 1
        Me.pVNCSettings.Name = "pVNCSettings"
        Me.pVNCSettings.SelectedImageIndex = 1
        resources.ApplyResources(Me.pVNCSettings, "pVNCSettings")
        '
        'txtSwitches
        '
        Me.txtSwitches.FocusSelect = True
        resources.ApplyResources(Me.txtSwitches, "txtSwitches")
        Me.txtSwitches.Name = "txtSwitches"
        Me.txtSwitches.PromptFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSwitches.PromptForeColor = System.Drawing.SystemColors.GrayText
        Me.txtSwitches.PromptText = "Inheriting from program settings"
        '
        'txtViewerPath
        '
        Me.txtViewerPath.FocusSelect = True
        resources.ApplyResources(Me.txtViewerPath, "txtViewerPath")
        Me.txtViewerPath.Name = "txtViewerPath"
        Me.txtViewerPath.PromptFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtViewerPath.PromptForeColor = System.Drawing.SystemColors.GrayText
        Me.txtViewerPath.PromptText = ""
        '
        'txtRepeater
        '
        Me.txtRepeater.FocusSelect = True
        resources.ApplyResources(Me.txtRepeater, "txtRepeater")
        Me.txtRepeater.Name = "txtRepeater"
        Me.txtRepeater.PromptFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepeater.PromptForeColor = System.Drawing.SystemColors.GrayText
        Me.txtRepeater.PromptText = "server:portnumber"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtmsLoginPassword)
        Me.GroupBox1.Controls.Add(Me.txtmsLoginName)
        Me.GroupBox1.Controls.Add(Me.chkUseStandardLogin)
        Me.GroupBox1.Controls.Add(Me.chkuseWindowsLogin)
        Me.GroupBox1.Controls.Add(Me.txtVNCPassword)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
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
        Me.chkuseWindowsLogin.TabStop = True
        Me.chkuseWindowsLogin.UseVisualStyleBackColor = True
        '
        'txtVNCPassword
        '
        resources.ApplyResources(Me.txtVNCPassword, "txtVNCPassword")
        Me.txtVNCPassword.Name = "txtVNCPassword"
        '
        'pConnectActions
        '
        Me.pConnectActions.Controls.Add(Me.Label24)
        Me.pConnectActions.Controls.Add(Me.GroupBox12)
        Me.pConnectActions.Controls.Add(Me.GroupBox14)
        Me.pConnectActions.Controls.Add(Me.GroupBox8)
        Me.pConnectActions.Controls.Add(Me.Label7)
        Me.pConnectActions.ImageIndex = 2
        Me.pConnectActions.Name = "pConnectActions"
        Me.pConnectActions.SelectedImageIndex = 2
        resources.ApplyResources(Me.pConnectActions, "pConnectActions")
        '
        'pWindowsLogin
        '
        Me.pWindowsLogin.Controls.Add(Me.GroupBox11)
        Me.pWindowsLogin.Controls.Add(Me.GroupBox5)
        Me.pWindowsLogin.ImageIndex = 3
        Me.pWindowsLogin.Name = "pWindowsLogin"
        Me.pWindowsLogin.SelectedImageIndex = 3
        resources.ApplyResources(Me.pWindowsLogin, "pWindowsLogin")
        '
        'pfiltering
        '
        Me.pfiltering.Controls.Add(Me.GroupBox4)
        Me.pfiltering.ImageIndex = 5
        Me.pfiltering.Name = "pfiltering"
        Me.pfiltering.SelectedImageIndex = 5
        resources.ApplyResources(Me.pfiltering, "pfiltering")
        '
        'pTerminalServices
        '
        Me.pTerminalServices.Controls.Add(Me.GroupBox9)
        Me.pTerminalServices.Controls.Add(Me.chkTSOverRide)
        Me.pTerminalServices.Controls.Add(Me.GroupBox10)
        Me.pTerminalServices.Controls.Add(Me.GroupBox6)
        Me.pTerminalServices.ImageIndex = 4
        Me.pTerminalServices.Name = "pTerminalServices"
        Me.pTerminalServices.SelectedImageIndex = 4
        resources.ApplyResources(Me.pTerminalServices, "pTerminalServices")
        '
        'chkforce
        '
        resources.ApplyResources(Me.chkforce, "chkforce")
        Me.chkforce.Name = "chkforce"
        Me.chkforce.UseVisualStyleBackColor = True
        '
        'chkScan
        '
        resources.ApplyResources(Me.chkScan, "chkScan")
        Me.chkScan.Name = "chkScan"
        Me.chkScan.UseVisualStyleBackColor = True
        '
        'frmGroupProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.chkScan)
        Me.Controls.Add(Me.SettingsPane)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmGroupProperties"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonitorPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtThreads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.SettingsPane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsPane.ResumeLayout(False)
        CType(Me.pVNCScanOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pVNCScanOptions.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pScanningOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pScanningOptions.ResumeLayout(False)
        CType(Me.pBackgroundScans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pBackgroundScans.ResumeLayout(False)
        Me.pBackgroundScans.PerformLayout()
        Me.grpBgScans.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.pVNCSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pVNCSettings.ResumeLayout(False)
        Me.pVNCSettings.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pConnectActions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pConnectActions.ResumeLayout(False)
        Me.pConnectActions.PerformLayout()
        CType(Me.pWindowsLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pWindowsLogin.ResumeLayout(False)
        CType(Me.pfiltering, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pfiltering.ResumeLayout(False)
        CType(Me.pTerminalServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pTerminalServices.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdViewerPath As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents ipEnd As IPAddressControlLib.IPAddressControl
    Friend WithEvents ipStart As IPAddressControlLib.IPAddressControl
    Friend WithEvents txtRDPPort As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents SettingsPane As WRM.Windows.Forms.PropertyTree
    Friend WithEvents pVNCScanOptions As WRM.Windows.Forms.PropertyPane
    Friend WithEvents pScanningOptions As WRM.Windows.Forms.PropertyPane
    Friend WithEvents pVNCSettings As WRM.Windows.Forms.PropertyPane
    Friend WithEvents pConnectActions As WRM.Windows.Forms.PropertyPane
    Friend WithEvents pWindowsLogin As WRM.Windows.Forms.PropertyPane
    Friend WithEvents pTerminalServices As WRM.Windows.Forms.PropertyPane
    Friend WithEvents pfiltering As WRM.Windows.Forms.PropertyPane
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtmsLoginPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtmsLoginName As System.Windows.Forms.TextBox
    Friend WithEvents chkUseStandardLogin As System.Windows.Forms.RadioButton
    Friend WithEvents chkuseWindowsLogin As System.Windows.Forms.RadioButton
    Friend WithEvents txtVNCPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtViewerPath As NCI.Windows.Controls.PromptedTextBox
    Friend WithEvents txtRepeater As NCI.Windows.Controls.PromptedTextBox
    Friend WithEvents pBackgroundScans As WRM.Windows.Forms.PropertyPane
    Friend WithEvents chkNoBackgroundScans As System.Windows.Forms.CheckBox
    Friend WithEvents grpBgScans As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkPing As System.Windows.Forms.CheckBox
    Friend WithEvents chkRDP As System.Windows.Forms.CheckBox
    Friend WithEvents chkVNC As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOfflineEmail As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbScripts As System.Windows.Forms.ComboBox
    Friend WithEvents chkOnlineScript As System.Windows.Forms.CheckBox
    Friend WithEvents chkConnectOnUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlineEmail As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCommands As System.Windows.Forms.ComboBox
    Friend WithEvents chkRunCommand As System.Windows.Forms.CheckBox
    Friend WithEvents chkforce As System.Windows.Forms.CheckBox
    Friend WithEvents txtSwitches As NCI.Windows.Controls.PromptedTextBox
    Friend WithEvents cmbTag As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chkNLA As System.Windows.Forms.CheckBox
    Friend WithEvents chkScan As System.Windows.Forms.CheckBox

#Region " Form Controls"
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents txtThreads As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWinPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtWinUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWOLFirst As System.Windows.Forms.CheckBox
    Friend WithEvents chkMacAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkPingEverything As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoggedOn As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkCheckBeforeConnect As System.Windows.Forms.CheckBox
    Friend WithEvents chkPromptForNewLog As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWordFilter As System.Windows.Forms.CheckBox
    Friend WithEvents txtWordFilter As System.Windows.Forms.TextBox
    Friend WithEvents chkUseDSM As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtExcludes As System.Windows.Forms.TextBox
    Friend WithEvents chkUseIP As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents cmdEditCompany As System.Windows.Forms.Button
    Friend WithEvents cmdNewCompany As System.Windows.Forms.Button
    Friend WithEvents cmdRefreshCompanies As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkReconnect As System.Windows.Forms.CheckBox
    Friend WithEvents chkScrolling As System.Windows.Forms.CheckBox
    Friend WithEvents chkRedirectHDD As System.Windows.Forms.CheckBox
    Friend WithEvents chkRedirectLPT As System.Windows.Forms.CheckBox
    Friend WithEvents chkRedirectCom As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtRDPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtRDPLogin As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblResolution As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents MonitorPic As System.Windows.Forms.PictureBox
    Friend WithEvents chkFullScreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompression As System.Windows.Forms.CheckBox
    Friend WithEvents chkCacheBitmaps As System.Windows.Forms.CheckBox
    Friend WithEvents chkConsole As System.Windows.Forms.CheckBox
    Friend WithEvents chkTSOverRide As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuCommand1 As Crownwood.Magic.Menus.MenuCommand
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbConnectAction As System.Windows.Forms.ComboBox
    Friend WithEvents r_StartVNC As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents r_PushVNC As System.Windows.Forms.RadioButton
    Friend WithEvents cmbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents r_RemoveVNC As System.Windows.Forms.RadioButton
    Friend WithEvents r_StopVNC As System.Windows.Forms.RadioButton
    Friend WithEvents r_DoNothing2 As System.Windows.Forms.RadioButton
    Friend WithEvents r_DoNothing1 As System.Windows.Forms.RadioButton
#End Region


End Class
