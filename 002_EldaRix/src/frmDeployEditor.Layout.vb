Partial Public Class frmDeployEditor
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.tbRequired = New System.Windows.Forms.TabPage()
        Me.tbConnectionSecurity = New System.Windows.Forms.TabPage()
        Me.tbPerformance = New System.Windows.Forms.TabPage()
        Me.UltraVNCTab = New System.Windows.Forms.TabPage()
        Me.TightVNCTab = New System.Windows.Forms.TabPage()
        Me.tbSpecial = New System.Windows.Forms.TabPage()
        Me.tbCustoms = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProfileName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbVNCVersion = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.connections_txtAcceptPort = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.connections_txtJavaPort = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblVistaNotice = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Connections_lstAuthHosts = New System.Windows.Forms.ListBox()
        Me.connections_cmdAdd = New System.Windows.Forms.Button()
        Me.connections_cmdEdit = New System.Windows.Forms.Button()
        Me.connections_cmdRemove = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.chkAskPermission = New System.Windows.Forms.CheckBox()
        Me.chkAutoAccept = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAutoAccept = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.connections_txtDisconnect = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdDisconnectAction = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.desktop_chkRemoveWallpaper = New System.Windows.Forms.CheckBox()
        Me.desktop_chkRemoveBackground = New System.Windows.Forms.CheckBox()
        Me.desktop_chkDisableInterfaceEffects = New System.Windows.Forms.CheckBox()
        Me.chkRemoveAero = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.hooks_chkUseHooks = New System.Windows.Forms.CheckBox()
        Me.hooks_chkPollScreen = New System.Windows.Forms.CheckBox()
        Me.hooks_chkFilterEvents = New System.Windows.Forms.CheckBox()
        Me.lblUltraVNC = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.chkWindowsLogon = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtACL = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.chkuseDSM = New System.Windows.Forms.CheckBox()
        Me.cmbEncryption = New System.Windows.Forms.ComboBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtRC4Path = New System.Windows.Forms.TextBox()
        Me.cmdBrowseForRC4 = New System.Windows.Forms.Button()
        Me.cmdCreateNewRc4Key = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblTightVNC = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtROPassword = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtControlPanelPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.chktvncfiletransfers = New System.Windows.Forms.CheckBox()
        Me.chkTightVNCAuth = New System.Windows.Forms.CheckBox()
        Me.chkTightBlankScreen = New System.Windows.Forms.CheckBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.inputs_chkAcceptPointerEvents = New System.Windows.Forms.CheckBox()
        Me.inputs_chkAcceptKeyboard = New System.Windows.Forms.CheckBox()
        Me.inputs_chkAcceptClipboard = New System.Windows.Forms.CheckBox()
        Me.inputs_chkSendClipboard = New System.Windows.Forms.CheckBox()
        Me.inputs_chkAffectScreenSaver = New System.Windows.Forms.CheckBox()
        Me.inputs_chkDisableServerInputs = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.sharing_chkShareNewConnections = New System.Windows.Forms.RadioButton()
        Me.sharing_chkNoSharedConnections = New System.Windows.Forms.RadioButton()
        Me.sharing_chkClientDecidesSharing = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkDisabletrayIcon = New System.Windows.Forms.CheckBox()
        Me.chkAllowShutdown = New System.Windows.Forms.CheckBox()
        Me.chkAllowSettings = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbAddKey = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbRegType = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.cmdAddCustom = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.lstCustom = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtRegFile = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Tabs.SuspendLayout()
        Me.tbRequired.SuspendLayout()
        Me.tbConnectionSecurity.SuspendLayout()
        Me.tbPerformance.SuspendLayout()
        Me.UltraVNCTab.SuspendLayout()
        Me.TightVNCTab.SuspendLayout()
        Me.tbSpecial.SuspendLayout()
        Me.tbCustoms.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.tbRequired)
        Me.Tabs.Controls.Add(Me.tbConnectionSecurity)
        Me.Tabs.Controls.Add(Me.tbPerformance)
        Me.Tabs.Controls.Add(Me.UltraVNCTab)
        Me.Tabs.Controls.Add(Me.TightVNCTab)
        Me.Tabs.Controls.Add(Me.tbSpecial)
        Me.Tabs.Controls.Add(Me.tbCustoms)
        Me.Tabs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Location = New System.Drawing.Point(12, 12)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.Size = New System.Drawing.Size(576, 460)
        Me.Tabs.TabIndex = 0
        '
        'tbRequired
        '
        Me.tbRequired.Controls.Add(Me.Label3)
        Me.tbRequired.Controls.Add(Me.GroupBox1)
        Me.tbRequired.Controls.Add(Me.GroupBox2)
        Me.tbRequired.Padding = New System.Windows.Forms.Padding(3)
        Me.tbRequired.Location = New System.Drawing.Point(4, 22)
        Me.tbRequired.Name = "tbRequired"
        Me.tbRequired.Size = New System.Drawing.Size(568, 434)
        Me.tbRequired.TabIndex = 0
        Me.tbRequired.Text = "Required"
        Me.tbRequired.UseVisualStyleBackColor = True
        '
        'tbConnectionSecurity
        '
        Me.tbConnectionSecurity.Controls.Add(Me.GroupBox15)
        Me.tbConnectionSecurity.Controls.Add(Me.GroupBox16)
        Me.tbConnectionSecurity.Controls.Add(Me.GroupBox3)
        Me.tbConnectionSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tbConnectionSecurity.Location = New System.Drawing.Point(4, 22)
        Me.tbConnectionSecurity.Name = "tbConnectionSecurity"
        Me.tbConnectionSecurity.Size = New System.Drawing.Size(568, 434)
        Me.tbConnectionSecurity.TabIndex = 1
        Me.tbConnectionSecurity.Text = "Connections"
        Me.tbConnectionSecurity.UseVisualStyleBackColor = True
        '
        'tbPerformance
        '
        Me.tbPerformance.Controls.Add(Me.GroupBox4)
        Me.tbPerformance.Controls.Add(Me.GroupBox5)
        Me.tbPerformance.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPerformance.Location = New System.Drawing.Point(4, 22)
        Me.tbPerformance.Name = "tbPerformance"
        Me.tbPerformance.Size = New System.Drawing.Size(568, 434)
        Me.tbPerformance.TabIndex = 2
        Me.tbPerformance.Text = "Performance"
        Me.tbPerformance.UseVisualStyleBackColor = True
        '
        'UltraVNCTab
        '
        Me.UltraVNCTab.Controls.Add(Me.lblUltraVNC)
        Me.UltraVNCTab.Controls.Add(Me.GroupBox11)
        Me.UltraVNCTab.Controls.Add(Me.GroupBox13)
        Me.UltraVNCTab.Controls.Add(Me.GroupBox14)
        Me.UltraVNCTab.Padding = New System.Windows.Forms.Padding(3)
        Me.UltraVNCTab.Location = New System.Drawing.Point(4, 22)
        Me.UltraVNCTab.Name = "UltraVNCTab"
        Me.UltraVNCTab.Size = New System.Drawing.Size(568, 434)
        Me.UltraVNCTab.TabIndex = 3
        Me.UltraVNCTab.Text = "UltraVNC"
        Me.UltraVNCTab.UseVisualStyleBackColor = True
        '
        'TightVNCTab
        '
        Me.TightVNCTab.Controls.Add(Me.lblTightVNC)
        Me.TightVNCTab.Controls.Add(Me.GroupBox17)
        Me.TightVNCTab.Controls.Add(Me.GroupBox18)
        Me.TightVNCTab.Controls.Add(Me.GroupBox19)
        Me.TightVNCTab.Padding = New System.Windows.Forms.Padding(3)
        Me.TightVNCTab.Location = New System.Drawing.Point(4, 22)
        Me.TightVNCTab.Name = "TightVNCTab"
        Me.TightVNCTab.Size = New System.Drawing.Size(568, 434)
        Me.TightVNCTab.TabIndex = 4
        Me.TightVNCTab.Text = "TightVNC"
        Me.TightVNCTab.UseVisualStyleBackColor = True
        '
        'tbSpecial
        '
        Me.tbSpecial.Controls.Add(Me.GroupBox6)
        Me.tbSpecial.Controls.Add(Me.GroupBox7)
        Me.tbSpecial.Controls.Add(Me.GroupBox8)
        Me.tbSpecial.Padding = New System.Windows.Forms.Padding(3)
        Me.tbSpecial.Location = New System.Drawing.Point(4, 22)
        Me.tbSpecial.Name = "tbSpecial"
        Me.tbSpecial.Size = New System.Drawing.Size(568, 434)
        Me.tbSpecial.TabIndex = 5
        Me.tbSpecial.Text = "Special"
        Me.tbSpecial.UseVisualStyleBackColor = True
        '
        'tbCustoms
        '
        Me.tbCustoms.Controls.Add(Me.GroupBox9)
        Me.tbCustoms.Controls.Add(Me.GroupBox10)
        Me.tbCustoms.Controls.Add(Me.GroupBox12)
        Me.tbCustoms.Padding = New System.Windows.Forms.Padding(3)
        Me.tbCustoms.Location = New System.Drawing.Point(4, 22)
        Me.tbCustoms.Name = "tbCustoms"
        Me.tbCustoms.Size = New System.Drawing.Size(568, 434)
        Me.tbCustoms.TabIndex = 6
        Me.tbCustoms.Text = "Custom"
        Me.tbCustoms.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(540, 28)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Name the profile, choose the VNC server it deploys and set the server's password. The settings on the other tabs are optional."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtProfileName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbVNCVersion)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.connections_txtAcceptPort)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.connections_txtJavaPort)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.lblVistaNotice)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 200)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "VNC server"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Profile name:"
        '
        'txtProfileName
        '
        Me.txtProfileName.Location = New System.Drawing.Point(175, 22)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(220, 20)
        Me.txtProfileName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "VNC flavor:"
        '
        'cmbVNCVersion
        '
        Me.cmbVNCVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVNCVersion.FormattingEnabled = True
        Me.cmbVNCVersion.Location = New System.Drawing.Point(175, 50)
        Me.cmbVNCVersion.Name = "cmbVNCVersion"
        Me.cmbVNCVersion.Size = New System.Drawing.Size(220, 21)
        Me.cmbVNCVersion.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "VNC password:"
        '
        'txtPassword
        '
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Location = New System.Drawing.Point(175, 78)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(220, 20)
        Me.txtPassword.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 109)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Main port:"
        '
        'connections_txtAcceptPort
        '
        Me.connections_txtAcceptPort.Location = New System.Drawing.Point(175, 106)
        Me.connections_txtAcceptPort.Name = "connections_txtAcceptPort"
        Me.connections_txtAcceptPort.Size = New System.Drawing.Size(80, 20)
        Me.connections_txtAcceptPort.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 137)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(154, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Java viewer (HTTP) port:"
        '
        'connections_txtJavaPort
        '
        Me.connections_txtJavaPort.Location = New System.Drawing.Point(175, 134)
        Me.connections_txtJavaPort.Name = "connections_txtJavaPort"
        Me.connections_txtJavaPort.Size = New System.Drawing.Size(80, 20)
        Me.connections_txtJavaPort.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(270, 106)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(260, 48)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Leave the main port empty to let the server choose its port automatically."
        '
        'lblVistaNotice
        '
        Me.lblVistaNotice.AutoSize = True
        Me.lblVistaNotice.Location = New System.Drawing.Point(15, 170)
        Me.lblVistaNotice.Name = "lblVistaNotice"
        Me.lblVistaNotice.Size = New System.Drawing.Size(409, 13)
        Me.lblVistaNotice.TabIndex = 11
        Me.lblVistaNotice.Text = "Deploying from or to Windows Vista or Windows 7? Read this first."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 256)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 90)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Deployment"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(515, 60)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "The profile is saved as a folder under the profiles folder and is pushed to computers with the deployment tool. Profiles for servers other than UltraVNC are written through regedit, so run the program as administrator when you create them."
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Connections_lstAuthHosts)
        Me.GroupBox15.Controls.Add(Me.connections_cmdAdd)
        Me.GroupBox15.Controls.Add(Me.connections_cmdEdit)
        Me.GroupBox15.Controls.Add(Me.connections_cmdRemove)
        Me.GroupBox15.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(270, 200)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Authorized hosts"
        '
        'Connections_lstAuthHosts
        '
        Me.Connections_lstAuthHosts.FormattingEnabled = True
        Me.Connections_lstAuthHosts.IntegralHeight = False
        Me.Connections_lstAuthHosts.Location = New System.Drawing.Point(12, 20)
        Me.Connections_lstAuthHosts.Name = "Connections_lstAuthHosts"
        Me.Connections_lstAuthHosts.Size = New System.Drawing.Size(160, 160)
        Me.Connections_lstAuthHosts.TabIndex = 0
        '
        'connections_cmdAdd
        '
        Me.connections_cmdAdd.Location = New System.Drawing.Point(183, 20)
        Me.connections_cmdAdd.Name = "connections_cmdAdd"
        Me.connections_cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.connections_cmdAdd.TabIndex = 1
        Me.connections_cmdAdd.Text = "&Add..."
        Me.connections_cmdAdd.UseVisualStyleBackColor = True
        '
        'connections_cmdEdit
        '
        Me.connections_cmdEdit.Location = New System.Drawing.Point(183, 49)
        Me.connections_cmdEdit.Name = "connections_cmdEdit"
        Me.connections_cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.connections_cmdEdit.TabIndex = 2
        Me.connections_cmdEdit.Text = "&Edit..."
        Me.connections_cmdEdit.UseVisualStyleBackColor = True
        '
        'connections_cmdRemove
        '
        Me.connections_cmdRemove.Location = New System.Drawing.Point(183, 78)
        Me.connections_cmdRemove.Name = "connections_cmdRemove"
        Me.connections_cmdRemove.Size = New System.Drawing.Size(75, 23)
        Me.connections_cmdRemove.TabIndex = 3
        Me.connections_cmdRemove.Text = "&Remove"
        Me.connections_cmdRemove.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.chkAskPermission)
        Me.GroupBox16.Controls.Add(Me.chkAutoAccept)
        Me.GroupBox16.Controls.Add(Me.Label13)
        Me.GroupBox16.Controls.Add(Me.txtAutoAccept)
        Me.GroupBox16.Location = New System.Drawing.Point(292, 12)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(264, 110)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Accept or reject"
        '
        'chkAskPermission
        '
        Me.chkAskPermission.AutoSize = True
        Me.chkAskPermission.Location = New System.Drawing.Point(12, 22)
        Me.chkAskPermission.Name = "chkAskPermission"
        Me.chkAskPermission.Size = New System.Drawing.Size(236, 17)
        Me.chkAskPermission.TabIndex = 0
        Me.chkAskPermission.Text = "Ask the user to accept connections"
        Me.chkAskPermission.UseVisualStyleBackColor = True
        '
        'chkAutoAccept
        '
        Me.chkAutoAccept.AutoSize = True
        Me.chkAutoAccept.Location = New System.Drawing.Point(12, 47)
        Me.chkAutoAccept.Name = "chkAutoAccept"
        Me.chkAutoAccept.Size = New System.Drawing.Size(236, 17)
        Me.chkAutoAccept.TabIndex = 1
        Me.chkAutoAccept.Text = "Accept if the user does not answer"
        Me.chkAutoAccept.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Timeout (seconds):"
        '
        'txtAutoAccept
        '
        Me.txtAutoAccept.Location = New System.Drawing.Point(140, 74)
        Me.txtAutoAccept.Name = "txtAutoAccept"
        Me.txtAutoAccept.Size = New System.Drawing.Size(50, 20)
        Me.txtAutoAccept.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.connections_txtDisconnect)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cmdDisconnectAction)
        Me.GroupBox3.Location = New System.Drawing.Point(292, 132)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 90)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Disconnecting"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Idle timeout (seconds):"
        '
        'connections_txtDisconnect
        '
        Me.connections_txtDisconnect.Location = New System.Drawing.Point(165, 22)
        Me.connections_txtDisconnect.Name = "connections_txtDisconnect"
        Me.connections_txtDisconnect.Size = New System.Drawing.Size(60, 20)
        Me.connections_txtDisconnect.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "When a viewer leaves:"
        '
        'cmdDisconnectAction
        '
        Me.cmdDisconnectAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdDisconnectAction.FormattingEnabled = True
        Me.cmdDisconnectAction.Items.AddRange(New Object() {"None", "Lock", "Logoff"})
        Me.cmdDisconnectAction.Location = New System.Drawing.Point(165, 53)
        Me.cmdDisconnectAction.Name = "cmdDisconnectAction"
        Me.cmdDisconnectAction.Size = New System.Drawing.Size(90, 21)
        Me.cmdDisconnectAction.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.desktop_chkRemoveWallpaper)
        Me.GroupBox4.Controls.Add(Me.desktop_chkRemoveBackground)
        Me.GroupBox4.Controls.Add(Me.desktop_chkDisableInterfaceEffects)
        Me.GroupBox4.Controls.Add(Me.chkRemoveAero)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(270, 125)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Desktop"
        '
        'desktop_chkRemoveWallpaper
        '
        Me.desktop_chkRemoveWallpaper.AutoSize = True
        Me.desktop_chkRemoveWallpaper.Location = New System.Drawing.Point(12, 22)
        Me.desktop_chkRemoveWallpaper.Name = "desktop_chkRemoveWallpaper"
        Me.desktop_chkRemoveWallpaper.Size = New System.Drawing.Size(150, 17)
        Me.desktop_chkRemoveWallpaper.TabIndex = 0
        Me.desktop_chkRemoveWallpaper.Text = "Remove the wallpaper"
        Me.desktop_chkRemoveWallpaper.UseVisualStyleBackColor = True
        '
        'desktop_chkRemoveBackground
        '
        Me.desktop_chkRemoveBackground.AutoSize = True
        Me.desktop_chkRemoveBackground.Location = New System.Drawing.Point(12, 47)
        Me.desktop_chkRemoveBackground.Name = "desktop_chkRemoveBackground"
        Me.desktop_chkRemoveBackground.Size = New System.Drawing.Size(205, 17)
        Me.desktop_chkRemoveBackground.TabIndex = 1
        Me.desktop_chkRemoveBackground.Text = "Remove the desktop background"
        Me.desktop_chkRemoveBackground.UseVisualStyleBackColor = True
        '
        'desktop_chkDisableInterfaceEffects
        '
        Me.desktop_chkDisableInterfaceEffects.AutoSize = True
        Me.desktop_chkDisableInterfaceEffects.Location = New System.Drawing.Point(12, 72)
        Me.desktop_chkDisableInterfaceEffects.Name = "desktop_chkDisableInterfaceEffects"
        Me.desktop_chkDisableInterfaceEffects.Size = New System.Drawing.Size(181, 17)
        Me.desktop_chkDisableInterfaceEffects.TabIndex = 2
        Me.desktop_chkDisableInterfaceEffects.Text = "Disable interface effects"
        Me.desktop_chkDisableInterfaceEffects.UseVisualStyleBackColor = True
        '
        'chkRemoveAero
        '
        Me.chkRemoveAero.AutoSize = True
        Me.chkRemoveAero.Location = New System.Drawing.Point(12, 97)
        Me.chkRemoveAero.Name = "chkRemoveAero"
        Me.chkRemoveAero.Size = New System.Drawing.Size(193, 17)
        Me.chkRemoveAero.TabIndex = 3
        Me.chkRemoveAero.Text = "Turn off Aero (Vista and 7)"
        Me.chkRemoveAero.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.hooks_chkUseHooks)
        Me.GroupBox5.Controls.Add(Me.hooks_chkPollScreen)
        Me.GroupBox5.Controls.Add(Me.hooks_chkFilterEvents)
        Me.GroupBox5.Location = New System.Drawing.Point(292, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(264, 100)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Screen updates"
        '
        'hooks_chkUseHooks
        '
        Me.hooks_chkUseHooks.AutoSize = True
        Me.hooks_chkUseHooks.Location = New System.Drawing.Point(12, 22)
        Me.hooks_chkUseHooks.Name = "hooks_chkUseHooks"
        Me.hooks_chkUseHooks.Size = New System.Drawing.Size(150, 17)
        Me.hooks_chkUseHooks.TabIndex = 0
        Me.hooks_chkUseHooks.Text = "Use the system hooks"
        Me.hooks_chkUseHooks.UseVisualStyleBackColor = True
        '
        'hooks_chkPollScreen
        '
        Me.hooks_chkPollScreen.AutoSize = True
        Me.hooks_chkPollScreen.Location = New System.Drawing.Point(12, 47)
        Me.hooks_chkPollScreen.Name = "hooks_chkPollScreen"
        Me.hooks_chkPollScreen.Size = New System.Drawing.Size(150, 17)
        Me.hooks_chkPollScreen.TabIndex = 1
        Me.hooks_chkPollScreen.Text = "Poll the full screen"
        Me.hooks_chkPollScreen.UseVisualStyleBackColor = True
        '
        'hooks_chkFilterEvents
        '
        Me.hooks_chkFilterEvents.AutoSize = True
        Me.hooks_chkFilterEvents.Location = New System.Drawing.Point(12, 72)
        Me.hooks_chkFilterEvents.Name = "hooks_chkFilterEvents"
        Me.hooks_chkFilterEvents.Size = New System.Drawing.Size(106, 17)
        Me.hooks_chkFilterEvents.TabIndex = 2
        Me.hooks_chkFilterEvents.Text = "Filter events"
        Me.hooks_chkFilterEvents.UseVisualStyleBackColor = True
        '
        'lblUltraVNC
        '
        Me.lblUltraVNC.ForeColor = System.Drawing.Color.DarkRed
        Me.lblUltraVNC.Location = New System.Drawing.Point(12, 8)
        Me.lblUltraVNC.Name = "lblUltraVNC"
        Me.lblUltraVNC.Size = New System.Drawing.Size(540, 17)
        Me.lblUltraVNC.TabIndex = 0
        Me.lblUltraVNC.Text = "The selected flavor is not UltraVNC: the settings on this tab are not used."
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkWindowsLogon)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Controls.Add(Me.txtACL)
        Me.GroupBox11.Location = New System.Drawing.Point(12, 30)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(544, 150)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "MS Logon"
        '
        'chkWindowsLogon
        '
        Me.chkWindowsLogon.AutoSize = True
        Me.chkWindowsLogon.Location = New System.Drawing.Point(12, 20)
        Me.chkWindowsLogon.Name = "chkWindowsLogon"
        Me.chkWindowsLogon.Size = New System.Drawing.Size(441, 17)
        Me.chkWindowsLogon.TabIndex = 0
        Me.chkWindowsLogon.Text = "Log on with Windows accounts (MS Logon) instead of the VNC password"
        Me.chkWindowsLogon.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(316, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Access control list (acl.txt), one entry per line:"
        '
        'txtACL
        '
        Me.txtACL.AcceptsReturn = True
        Me.txtACL.Multiline = True
        Me.txtACL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtACL.Location = New System.Drawing.Point(12, 63)
        Me.txtACL.Name = "txtACL"
        Me.txtACL.Size = New System.Drawing.Size(518, 75)
        Me.txtACL.TabIndex = 2
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkuseDSM)
        Me.GroupBox13.Controls.Add(Me.cmbEncryption)
        Me.GroupBox13.Location = New System.Drawing.Point(12, 188)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(544, 80)
        Me.GroupBox13.TabIndex = 2
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Encryption plugin (DSM)"
        '
        'chkuseDSM
        '
        Me.chkuseDSM.AutoSize = True
        Me.chkuseDSM.Location = New System.Drawing.Point(12, 22)
        Me.chkuseDSM.Name = "chkuseDSM"
        Me.chkuseDSM.Size = New System.Drawing.Size(174, 17)
        Me.chkuseDSM.TabIndex = 0
        Me.chkuseDSM.Text = "Use an encryption plugin"
        Me.chkuseDSM.UseVisualStyleBackColor = True
        '
        'cmbEncryption
        '
        Me.cmbEncryption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEncryption.FormattingEnabled = True
        Me.cmbEncryption.Items.AddRange(New Object() {"msrc4plugin_noreg", "SecureVNCPlugin"})
        Me.cmbEncryption.SelectedIndex = 0
        Me.cmbEncryption.Location = New System.Drawing.Point(12, 47)
        Me.cmbEncryption.Name = "cmbEncryption"
        Me.cmbEncryption.Size = New System.Drawing.Size(250, 21)
        Me.cmbEncryption.TabIndex = 1
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label18)
        Me.GroupBox14.Controls.Add(Me.txtRC4Path)
        Me.GroupBox14.Controls.Add(Me.cmdBrowseForRC4)
        Me.GroupBox14.Controls.Add(Me.cmdCreateNewRc4Key)
        Me.GroupBox14.Controls.Add(Me.Label19)
        Me.GroupBox14.Location = New System.Drawing.Point(12, 276)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(544, 110)
        Me.GroupBox14.TabIndex = 3
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "RC4 key (msrc4 plugin)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Key file:"
        '
        'txtRC4Path
        '
        Me.txtRC4Path.Location = New System.Drawing.Point(75, 22)
        Me.txtRC4Path.Name = "txtRC4Path"
        Me.txtRC4Path.Size = New System.Drawing.Size(370, 20)
        Me.txtRC4Path.TabIndex = 1
        '
        'cmdBrowseForRC4
        '
        Me.cmdBrowseForRC4.Location = New System.Drawing.Point(455, 20)
        Me.cmdBrowseForRC4.Name = "cmdBrowseForRC4"
        Me.cmdBrowseForRC4.Size = New System.Drawing.Size(75, 23)
        Me.cmdBrowseForRC4.TabIndex = 2
        Me.cmdBrowseForRC4.Text = "Browse..."
        Me.cmdBrowseForRC4.UseVisualStyleBackColor = True
        '
        'cmdCreateNewRc4Key
        '
        Me.cmdCreateNewRc4Key.Location = New System.Drawing.Point(75, 50)
        Me.cmdCreateNewRc4Key.Name = "cmdCreateNewRc4Key"
        Me.cmdCreateNewRc4Key.Size = New System.Drawing.Size(140, 23)
        Me.cmdCreateNewRc4Key.TabIndex = 3
        Me.cmdCreateNewRc4Key.Text = "Create a new key..."
        Me.cmdCreateNewRc4Key.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(12, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(518, 26)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Every viewer that connects to these computers needs the same rc4.key beside its vncviewer.exe."
        '
        'lblTightVNC
        '
        Me.lblTightVNC.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTightVNC.Location = New System.Drawing.Point(12, 8)
        Me.lblTightVNC.Name = "lblTightVNC"
        Me.lblTightVNC.Size = New System.Drawing.Size(540, 17)
        Me.lblTightVNC.TabIndex = 0
        Me.lblTightVNC.Text = "The selected flavor is not TightVNC: the settings on this tab are not used."
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label12)
        Me.GroupBox17.Controls.Add(Me.txtROPassword)
        Me.GroupBox17.Controls.Add(Me.Label20)
        Me.GroupBox17.Controls.Add(Me.txtControlPanelPassword)
        Me.GroupBox17.Location = New System.Drawing.Point(12, 30)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(544, 80)
        Me.GroupBox17.TabIndex = 1
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Passwords"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(123, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "View-only password:"
        '
        'txtROPassword
        '
        Me.txtROPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtROPassword.Location = New System.Drawing.Point(160, 22)
        Me.txtROPassword.Name = "txtROPassword"
        Me.txtROPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtROPassword.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 51)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(148, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Control panel password:"
        '
        'txtControlPanelPassword
        '
        Me.txtControlPanelPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtControlPanelPassword.Location = New System.Drawing.Point(160, 48)
        Me.txtControlPanelPassword.Name = "txtControlPanelPassword"
        Me.txtControlPanelPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtControlPanelPassword.TabIndex = 3
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.chktvncfiletransfers)
        Me.GroupBox18.Controls.Add(Me.chkTightVNCAuth)
        Me.GroupBox18.Controls.Add(Me.chkTightBlankScreen)
        Me.GroupBox18.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(544, 100)
        Me.GroupBox18.TabIndex = 2
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Options"
        '
        'chktvncfiletransfers
        '
        Me.chktvncfiletransfers.AutoSize = True
        Me.chktvncfiletransfers.Location = New System.Drawing.Point(12, 22)
        Me.chktvncfiletransfers.Name = "chktvncfiletransfers"
        Me.chktvncfiletransfers.Size = New System.Drawing.Size(150, 17)
        Me.chktvncfiletransfers.TabIndex = 0
        Me.chktvncfiletransfers.Text = "Allow file transfers"
        Me.chktvncfiletransfers.UseVisualStyleBackColor = True
        '
        'chkTightVNCAuth
        '
        Me.chkTightVNCAuth.AutoSize = True
        Me.chkTightVNCAuth.Location = New System.Drawing.Point(12, 47)
        Me.chkTightVNCAuth.Name = "chkTightVNCAuth"
        Me.chkTightVNCAuth.Size = New System.Drawing.Size(162, 17)
        Me.chkTightVNCAuth.TabIndex = 1
        Me.chkTightVNCAuth.Text = "Use VNC authentication"
        Me.chkTightVNCAuth.UseVisualStyleBackColor = True
        '
        'chkTightBlankScreen
        '
        Me.chkTightBlankScreen.AutoSize = True
        Me.chkTightBlankScreen.Location = New System.Drawing.Point(12, 72)
        Me.chkTightBlankScreen.Name = "chkTightBlankScreen"
        Me.chkTightBlankScreen.Size = New System.Drawing.Size(298, 17)
        Me.chkTightBlankScreen.TabIndex = 2
        Me.chkTightBlankScreen.Text = "Blank the screen while a viewer is connected"
        Me.chkTightBlankScreen.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.PictureBox1)
        Me.GroupBox19.Location = New System.Drawing.Point(12, 226)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(544, 70)
        Me.GroupBox19.TabIndex = 3
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "TightVNC web site (click the box)"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Location = New System.Drawing.Point(12, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.inputs_chkAcceptPointerEvents)
        Me.GroupBox6.Controls.Add(Me.inputs_chkAcceptKeyboard)
        Me.GroupBox6.Controls.Add(Me.inputs_chkAcceptClipboard)
        Me.GroupBox6.Controls.Add(Me.inputs_chkSendClipboard)
        Me.GroupBox6.Controls.Add(Me.inputs_chkAffectScreenSaver)
        Me.GroupBox6.Controls.Add(Me.inputs_chkDisableServerInputs)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(270, 175)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Inputs"
        '
        'inputs_chkAcceptPointerEvents
        '
        Me.inputs_chkAcceptPointerEvents.AutoSize = True
        Me.inputs_chkAcceptPointerEvents.Location = New System.Drawing.Point(12, 22)
        Me.inputs_chkAcceptPointerEvents.Name = "inputs_chkAcceptPointerEvents"
        Me.inputs_chkAcceptPointerEvents.Size = New System.Drawing.Size(137, 17)
        Me.inputs_chkAcceptPointerEvents.TabIndex = 0
        Me.inputs_chkAcceptPointerEvents.Text = "Accept mouse input"
        Me.inputs_chkAcceptPointerEvents.UseVisualStyleBackColor = True
        '
        'inputs_chkAcceptKeyboard
        '
        Me.inputs_chkAcceptKeyboard.AutoSize = True
        Me.inputs_chkAcceptKeyboard.Location = New System.Drawing.Point(12, 47)
        Me.inputs_chkAcceptKeyboard.Name = "inputs_chkAcceptKeyboard"
        Me.inputs_chkAcceptKeyboard.Size = New System.Drawing.Size(156, 17)
        Me.inputs_chkAcceptKeyboard.TabIndex = 1
        Me.inputs_chkAcceptKeyboard.Text = "Accept keyboard input"
        Me.inputs_chkAcceptKeyboard.UseVisualStyleBackColor = True
        '
        'inputs_chkAcceptClipboard
        '
        Me.inputs_chkAcceptClipboard.AutoSize = True
        Me.inputs_chkAcceptClipboard.Location = New System.Drawing.Point(12, 72)
        Me.inputs_chkAcceptClipboard.Name = "inputs_chkAcceptClipboard"
        Me.inputs_chkAcceptClipboard.Size = New System.Drawing.Size(205, 17)
        Me.inputs_chkAcceptClipboard.TabIndex = 2
        Me.inputs_chkAcceptClipboard.Text = "Accept the viewer's clipboard"
        Me.inputs_chkAcceptClipboard.UseVisualStyleBackColor = True
        '
        'inputs_chkSendClipboard
        '
        Me.inputs_chkSendClipboard.AutoSize = True
        Me.inputs_chkSendClipboard.Location = New System.Drawing.Point(12, 97)
        Me.inputs_chkSendClipboard.Name = "inputs_chkSendClipboard"
        Me.inputs_chkSendClipboard.Size = New System.Drawing.Size(205, 17)
        Me.inputs_chkSendClipboard.TabIndex = 3
        Me.inputs_chkSendClipboard.Text = "Send the clipboard to viewers"
        Me.inputs_chkSendClipboard.UseVisualStyleBackColor = True
        '
        'inputs_chkAffectScreenSaver
        '
        Me.inputs_chkAffectScreenSaver.AutoSize = True
        Me.inputs_chkAffectScreenSaver.Location = New System.Drawing.Point(12, 122)
        Me.inputs_chkAffectScreenSaver.Name = "inputs_chkAffectScreenSaver"
        Me.inputs_chkAffectScreenSaver.Size = New System.Drawing.Size(218, 17)
        Me.inputs_chkAffectScreenSaver.TabIndex = 4
        Me.inputs_chkAffectScreenSaver.Text = "Viewers affect the screen saver"
        Me.inputs_chkAffectScreenSaver.UseVisualStyleBackColor = True
        '
        'inputs_chkDisableServerInputs
        '
        Me.inputs_chkDisableServerInputs.AutoSize = True
        Me.inputs_chkDisableServerInputs.Location = New System.Drawing.Point(12, 147)
        Me.inputs_chkDisableServerInputs.Name = "inputs_chkDisableServerInputs"
        Me.inputs_chkDisableServerInputs.Size = New System.Drawing.Size(224, 17)
        Me.inputs_chkDisableServerInputs.TabIndex = 5
        Me.inputs_chkDisableServerInputs.Text = "Disable local keyboard and mouse"
        Me.inputs_chkDisableServerInputs.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.sharing_chkShareNewConnections)
        Me.GroupBox7.Controls.Add(Me.sharing_chkNoSharedConnections)
        Me.GroupBox7.Controls.Add(Me.sharing_chkClientDecidesSharing)
        Me.GroupBox7.Location = New System.Drawing.Point(292, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(264, 100)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Sharing"
        '
        'sharing_chkShareNewConnections
        '
        Me.sharing_chkShareNewConnections.AutoSize = True
        Me.sharing_chkShareNewConnections.Location = New System.Drawing.Point(12, 22)
        Me.sharing_chkShareNewConnections.Name = "sharing_chkShareNewConnections"
        Me.sharing_chkShareNewConnections.Size = New System.Drawing.Size(174, 17)
        Me.sharing_chkShareNewConnections.TabIndex = 0
        Me.sharing_chkShareNewConnections.Text = "Always share the desktop"
        Me.sharing_chkShareNewConnections.UseVisualStyleBackColor = True
        '
        'sharing_chkNoSharedConnections
        '
        Me.sharing_chkNoSharedConnections.AutoSize = True
        Me.sharing_chkNoSharedConnections.Location = New System.Drawing.Point(12, 47)
        Me.sharing_chkNoSharedConnections.Name = "sharing_chkNoSharedConnections"
        Me.sharing_chkNoSharedConnections.Size = New System.Drawing.Size(168, 17)
        Me.sharing_chkNoSharedConnections.TabIndex = 1
        Me.sharing_chkNoSharedConnections.Text = "Never share the desktop"
        Me.sharing_chkNoSharedConnections.UseVisualStyleBackColor = True
        '
        'sharing_chkClientDecidesSharing
        '
        Me.sharing_chkClientDecidesSharing.AutoSize = True
        Me.sharing_chkClientDecidesSharing.Checked = True
        Me.sharing_chkClientDecidesSharing.TabStop = True
        Me.sharing_chkClientDecidesSharing.Location = New System.Drawing.Point(12, 72)
        Me.sharing_chkClientDecidesSharing.Name = "sharing_chkClientDecidesSharing"
        Me.sharing_chkClientDecidesSharing.Size = New System.Drawing.Size(156, 17)
        Me.sharing_chkClientDecidesSharing.TabIndex = 2
        Me.sharing_chkClientDecidesSharing.Text = "Let the viewer decide"
        Me.sharing_chkClientDecidesSharing.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkDisabletrayIcon)
        Me.GroupBox8.Controls.Add(Me.chkAllowShutdown)
        Me.GroupBox8.Controls.Add(Me.chkAllowSettings)
        Me.GroupBox8.Location = New System.Drawing.Point(292, 122)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(264, 100)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Server"
        '
        'chkDisabletrayIcon
        '
        Me.chkDisabletrayIcon.AutoSize = True
        Me.chkDisabletrayIcon.Location = New System.Drawing.Point(12, 22)
        Me.chkDisabletrayIcon.Name = "chkDisabletrayIcon"
        Me.chkDisabletrayIcon.Size = New System.Drawing.Size(137, 17)
        Me.chkDisabletrayIcon.TabIndex = 0
        Me.chkDisabletrayIcon.Text = "Hide the tray icon"
        Me.chkDisabletrayIcon.UseVisualStyleBackColor = True
        '
        'chkAllowShutdown
        '
        Me.chkAllowShutdown.AutoSize = True
        Me.chkAllowShutdown.Location = New System.Drawing.Point(12, 47)
        Me.chkAllowShutdown.Name = "chkAllowShutdown"
        Me.chkAllowShutdown.Size = New System.Drawing.Size(236, 17)
        Me.chkAllowShutdown.TabIndex = 1
        Me.chkAllowShutdown.Text = "Allow the user to close the server"
        Me.chkAllowShutdown.UseVisualStyleBackColor = True
        '
        'chkAllowSettings
        '
        Me.chkAllowSettings.AutoSize = True
        Me.chkAllowSettings.Location = New System.Drawing.Point(12, 72)
        Me.chkAllowSettings.Name = "chkAllowSettings"
        Me.chkAllowSettings.Size = New System.Drawing.Size(243, 17)
        Me.chkAllowSettings.TabIndex = 2
        Me.chkAllowSettings.Text = "Allow the user to open the settings"
        Me.chkAllowSettings.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.cmbAddKey)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.cmbRegType)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.txtValue)
        Me.GroupBox9.Controls.Add(Me.cmdAddCustom)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(544, 80)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Add a registry value"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Name:"
        '
        'cmbAddKey
        '
        Me.cmbAddKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cmbAddKey.FormattingEnabled = True
        Me.cmbAddKey.Location = New System.Drawing.Point(60, 22)
        Me.cmbAddKey.Name = "cmbAddKey"
        Me.cmbAddKey.Size = New System.Drawing.Size(170, 21)
        Me.cmbAddKey.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(242, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Type:"
        '
        'cmbRegType
        '
        Me.cmbRegType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegType.FormattingEnabled = True
        Me.cmbRegType.Items.AddRange(New Object() {"REG_SZ", "REG_DWORD", "REG_BINARY"})
        Me.cmbRegType.SelectedIndex = 0
        Me.cmbRegType.Location = New System.Drawing.Point(282, 22)
        Me.cmbRegType.Name = "cmbRegType"
        Me.cmbRegType.Size = New System.Drawing.Size(110, 21)
        Me.cmbRegType.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Value:"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(60, 51)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(332, 20)
        Me.txtValue.TabIndex = 5
        '
        'cmdAddCustom
        '
        Me.cmdAddCustom.Location = New System.Drawing.Point(455, 49)
        Me.cmdAddCustom.Name = "cmdAddCustom"
        Me.cmdAddCustom.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddCustom.TabIndex = 6
        Me.cmdAddCustom.Text = "A&dd"
        Me.cmdAddCustom.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lstCustom)
        Me.GroupBox10.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(544, 230)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Custom registry values"
        '
        'lstCustom
        '
        Me.lstCustom.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lstCustom.FullRowSelect = True
        Me.lstCustom.HideSelection = False
        Me.lstCustom.UseCompatibleStateImageBehavior = False
        Me.lstCustom.View = System.Windows.Forms.View.Details
        Me.lstCustom.Location = New System.Drawing.Point(12, 20)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(518, 200)
        Me.lstCustom.TabIndex = 0
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label11)
        Me.GroupBox12.Controls.Add(Me.txtRegFile)
        Me.GroupBox12.Controls.Add(Me.cmdBrowse)
        Me.GroupBox12.Location = New System.Drawing.Point(12, 336)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(544, 60)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Custom .reg file"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(105, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Merge this file:"
        '
        'txtRegFile
        '
        Me.txtRegFile.Location = New System.Drawing.Point(120, 22)
        Me.txtRegFile.Name = "txtRegFile"
        Me.txtRegFile.Size = New System.Drawing.Size(325, 20)
        Me.txtRegFile.TabIndex = 1
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(455, 20)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'CmdSave
        '
        Me.CmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSave.Location = New System.Drawing.Point(432, 484)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 1
        Me.CmdSave.Text = "&Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(513, 484)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Value"
        Me.ColumnHeader3.Width = 210
        '
        'frmDeployEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(600, 519)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VNC Deployment Profile"
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "frmDeployEditor"
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tbCustoms.ResumeLayout(False)
        Me.tbCustoms.PerformLayout()
        Me.tbSpecial.ResumeLayout(False)
        Me.tbSpecial.PerformLayout()
        Me.TightVNCTab.ResumeLayout(False)
        Me.TightVNCTab.PerformLayout()
        Me.UltraVNCTab.ResumeLayout(False)
        Me.UltraVNCTab.PerformLayout()
        Me.tbPerformance.ResumeLayout(False)
        Me.tbPerformance.PerformLayout()
        Me.tbConnectionSecurity.ResumeLayout(False)
        Me.tbConnectionSecurity.PerformLayout()
        Me.tbRequired.ResumeLayout(False)
        Me.tbRequired.PerformLayout()
        Me.Tabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
