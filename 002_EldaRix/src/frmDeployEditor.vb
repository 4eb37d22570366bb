' Edits a VNC deployment profile in a Windows Forms dialog, loading its values from the profile
' folder into the controls. The constructor stores the profile name, and Load creates the profiles
' folder if needed, fills the VNC version and registry key lists, then calls FillProfile only when
' a name was given, so an empty name leaves the form blank for a new profile. FillProfile reads
' flavor.txt, the profile's XML settings file, acl.txt and any rc4.key file. SettingsFile and
' Hosts are shared with RefreshHost, which writes the authorised host list back to the settings
' file. The Save button hands off to SaveProfile.
Option Explicit On

Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Partial Public Class frmDeployEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkuseDSM As System.Windows.Forms.CheckBox
    Friend WithEvents TightVNCTab As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents txtROPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtControlPanelPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents chktvncfiletransfers As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblUltraVNC As System.Windows.Forms.Label
    Friend WithEvents lblTightVNC As System.Windows.Forms.Label
    Friend WithEvents chkTightBlankScreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkTightVNCAuth As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEncryption As System.Windows.Forms.ComboBox
    Friend WithEvents chkRemoveAero As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Colon-joined authorised host list, rebuilt by RefreshHost from the list box each time it
    ''' runs.
    ''' </summary>
    Dim Hosts As String
    Public MyProfileName As String
    Dim MyComputers(500) As String
    Dim mComputers As New ArrayList
    Dim DWD As String = "reg_dword"
    ''' <summary>
    ''' Stays Nothing until FillProfile opens the profile's XML file, so RefreshHost can only save
    ''' after that point and otherwise swallows the failure.
    ''' </summary>
    Dim SettingsFile As clsXML.Settings
    ''' <summary>
    ''' Holds the display name matched against the version combo, not the raw token stored in
    ''' flavor.txt.
    ''' </summary>
    Dim Flavor As String
    Dim MyProfileFolder As String
    Dim AllProfilesFolder As String
    Dim PushPathFolder As String

    Private Sub frmDeployEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the folder cannot be created the error is ignored, and later reads in FillProfile
        ' fall into their own Catch blocks instead.
        AllProfilesFolder = PS.ProfilePath
        If Directory.Exists(AllProfilesFolder) = False Then
            Try
                Directory.CreateDirectory(AllProfilesFolder)
            Catch ex As Exception

            End Try
        End If
        ' Only the directory part of the push path is kept, and only when a push path is set.
        If PS.PushPath <> "" Then PushPathFolder = Path.GetDirectoryName(PS.PushPath)
        FillVNCFlavors()
        FillKeys()
        Try
            ' Defaults to the first disconnect action, and FillProfile later replaces it only on
            ' an exact match; an empty list is caught here.
            cmdDisconnectAction.SelectedItem = cmdDisconnectAction.Items(0)
        Catch ex As Exception

        End Try
        'if mode is edit fill in the profile to be edited
        If MyProfileName <> "" Then FillProfile()
    End Sub

    ''' <summary>
    ''' Because Sorted is set after adding, the list becomes Legacy TightVNC, TightVNC, UltraVNC,
    ''' UltraVNC 1.1.8, and FindString does a case-insensitive prefix match, so it selects the first
    ''' entry starting with UltraVNC, which is plain UltraVNC at index 2.
    ''' </summary>
    Private Sub FillVNCFlavors()
        cmbVNCVersion.Items.Clear()
        cmbVNCVersion.Items.Add("TightVNC")
        cmbVNCVersion.Items.Add("UltraVNC")
        cmbVNCVersion.Items.Add("UltraVNC 1.1.8")
        cmbVNCVersion.Items.Add("Legacy TightVNC")
        cmbVNCVersion.Sorted = True
        cmbVNCVersion.SelectedIndex = cmbVNCVersion.FindString("UltraVNC")
    End Sub

    Private Sub FillKeys()
        ' keys.dat sits in the per-user application data folder and holds one registry key per
        ' line.
        Dim KeyFile As String = Application.UserAppDataPath & "\keys.dat"
        cmbAddKey.Items.Clear()
        Dim sr As StreamReader
        If File.Exists(KeyFile) = True Then
            sr = New StreamReader(KeyFile)
            Try
                ' The loop has no exit test; at end of file ReadLine returns Nothing, Items.Add
                ' rejects it with an exception, and the Catch closes the reader to end the read.
                Do
                    cmbAddKey.Items.Add(sr.ReadLine)
                Loop
            Catch ex As Exception
                Try
                    sr.Close()
                Catch exx As Exception

                End Try
            End Try
            ' Closing a second time after the Catch already closed it is harmless, and any error
            ' is ignored.
            Try
                sr.Close()
            Catch ex As Exception

            End Try
            cmbAddKey.Sorted = True
            Try
                cmbAddKey.SelectedItem = cmbAddKey.Items(0)
                ' The registry type combo is only given a default when the key file exists.
                cmbRegType.SelectedItem = cmbRegType.Items(0)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub FillProfile()
        ' Load only calls this with a name set, but the guard reports and returns if it is ever
        ' called without one.
        If MyProfileName = "" Then
            DW("There is nothing to edit")
            Exit Sub
        End If
        ' Every profile lives in its own subfolder named after the profile, holding flavor.txt,
        ' <name>.xml, acl.txt and optionally rc4.key.
        MyProfileFolder = AllProfilesFolder & "\" & MyProfileName
        txtProfileName.Text = MyProfileName
        Dim FlavorFile As StreamReader
        Try
            FlavorFile = New StreamReader(MyProfileFolder & "\flavor.txt")
            Flavor = FlavorFile.ReadLine
            FlavorFile.Close()
            ' Maps the token stored on disk to a display name; an unknown token is kept as read,
            ' and a missing file falls back to UltraVNC.
            Select Case Flavor
                Case "ultra" : Flavor = "Legacy UltraVNC"
                Case "ultra106" : Flavor = "UltraVNC"
                Case "UltraVNC 1.1.8" : Flavor = "UltraVNC 1.1.8"
                Case "tight128" : Flavor = "Legacy TightVNC"
                Case "realvnc4" : Flavor = "RealVNC"
                Case "tightvnc" : Flavor = "TightVNC"
            End Select
        Catch ex As Exception
            DW("Error reading flavor.txt. Reverting to ultra106. - " & ex.ToString)
            Flavor = "UltraVNC"
        End Try

        Dim i As Integer
        Try
            ' The comparison ignores case; Legacy UltraVNC and RealVNC have no entry in the combo,
            ' so for them nothing matches and the UltraVNC default from FillVNCFlavors stays
            ' selected.
            For i = 0 To cmbVNCVersion.Items.Count - 1
                If LCase(cmbVNCVersion.Items(i)) = LCase(Flavor) Then
                    cmbVNCVersion.SelectedItem = cmbVNCVersion.Items(i)
                End If
            Next
        Catch ex As Exception

        End Try
        Dim Disconnect_Action As String
        Dim Query_Timeout As String 'if AUTOACCEPT then Timeout value
        Try
            ' Everything from here to the outer Catch shares one Try, so the first failing read
            ' logs the error and skips all later fields in this block.
            SettingsFile = New clsXML.Settings("vnc", MyProfileFolder & "\" & MyProfileName & ".xml")
            'connections tab

            txtPassword.Text = SettingsFile.GetSettingStr("Settings", "Password", "")
            txtPassword.Text = Decrypt(txtPassword.Text, "ENCRYPTION_KEY_PLACEHOLDER")
            connections_txtAcceptPort.Text = SettingsFile.GetSettingStr("Settings", "PortNumber", "")
            connections_txtJavaPort.Text = SettingsFile.GetSettingStr("Settings", "HTTPPortNumber", "")
            desktop_chkRemoveWallpaper.Checked = CBool(SettingsFile.GetSettingStr("Settings", "RemoveWallpaper", "False"))
            desktop_chkRemoveBackground.Checked = CBool(SettingsFile.GetSettingStr("Settings", "RemoveBackground", "False"))
            desktop_chkDisableInterfaceEffects.Checked = CBool(SettingsFile.GetSettingStr("Settings", "DisableInterfaceEffects", "False"))

            connections_txtDisconnect.Text = SettingsFile.GetSettingStr("Settings", "IdleTimeout", "")

            'inputs
            hooks_chkUseHooks.Checked = CBool(SettingsFile.GetSettingStr("Settings", "UseHooks", "False"))
            hooks_chkPollScreen.Checked = CBool(SettingsFile.GetSettingStr("Settings", "PollScreen", "False"))
            hooks_chkFilterEvents.Checked = CBool(SettingsFile.GetSettingStr("Settings", "FilterEvents", "False"))
            chkRemoveAero.Checked = CBool(SettingsFile.GetSettingStr("Settings", "RemoveAero", "False"))

            'sharing
            sharing_chkShareNewConnections.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AlwaysShared", "False"))
            sharing_chkNoSharedConnections.Checked = CBool(SettingsFile.GetSettingStr("Settings", "NeverShared", "False"))
            ' When neither the always-shared nor the never-shared setting is on, the third option
            ' is ticked so exactly one sharing mode shows.
            If sharing_chkShareNewConnections.Checked = False And _
                sharing_chkNoSharedConnections.Checked = False Then
                sharing_chkClientDecidesSharing.Checked = True
            End If
            'accept and reject
            If Val(SettingsFile.GetSettingStr("Settings", "QuerySetting", "")) > 2 Then
                chkAskPermission.Checked = True
            End If
            Try
                If CBool(SettingsFile.GetSettingStr("Settings", "QueryAccept", "False")) = True Then
                    chkAutoAccept.Checked = True
                End If
                Query_Timeout = SettingsFile.GetSettingStr("Settings", "QueryTimeout", "")
                ' A missing timeout or one of 0 or 1 leaves the text box at its designer value; 30
                ' would be shown as 30.
                If Val(Query_Timeout) > 1 Then
                    txtAutoAccept.Text = Query_Timeout
                End If
            Catch ex As Exception

            End Try


            'pointer and keyboard
            inputs_chkAcceptPointerEvents.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AcceptPointerEvents", "False"))
            inputs_chkAcceptKeyboard.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AcceptKeyboard", "False"))
            inputs_chkAcceptClipboard.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AcceptClipboard", "False"))
            inputs_chkSendClipboard.Checked = CBool(SettingsFile.GetSettingStr("Settings", "SendClipboard", "False"))
            inputs_chkAffectScreenSaver.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AffectScreenSaver", "False"))
            inputs_chkDisableServerInputs.Checked = CBool(SettingsFile.GetSettingStr("Settings", "DisableLocalInputs", "False"))
            chkDisabletrayIcon.Checked = CBool(SettingsFile.GetSettingStr("Settings", "DisableTrayIcon", "False"))
            chkAllowShutdown.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AllowShutdown", "False"))
            chkAllowSettings.Checked = CBool(SettingsFile.GetSettingStr("Settings", "AllowProperties", "False"))



            'DSMPlugin
            chkuseDSM.Checked = CBool(SettingsFile.GetSettingStr("Settings", "UseDSMPlugin", "False"))
            ' The encryption combo is reset first so a profile without a plugin shows entry 0; a
            ' stored name that matches no entry gives FindString a result of -1, which leaves
            ' nothing selected.
            cmbEncryption.SelectedIndex = 0
            Try
                Dim DSM As String = SettingsFile.GetSettingStr("Settings", "DSMPlugin", "")
                If DSM <> "" Then cmbEncryption.SelectedIndex = cmbEncryption.FindString(DSM)
            Catch ex As Exception
                cmbEncryption.SelectedIndex = 0
            End Try

            'Logon
            chkWindowsLogon.Checked = CBool(SettingsFile.GetSettingStr("Settings", "MSLogonRequired", "False"))
            Dim ACLTextFile As StreamReader
            Try
                If File.Exists(MyProfileFolder & "\acl.txt") Then
                    ACLTextFile = New StreamReader(MyProfileFolder & "\acl.txt")
                    txtACL.Text = ACLTextFile.ReadToEnd
                    ACLTextFile.Close()
                End If
            Catch ex As Exception

            End Try
            Try
                ' A key file in the profile folder itself takes precedence over one in its ultra
                ' subfolder.
                If File.Exists(MyProfileFolder & "\rc4.key") Then
                    txtRC4Path.Text = MyProfileFolder & "\rc4.key"
                Else
                    If File.Exists(MyProfileFolder & "\ultra\rc4.key") Then txtRC4Path.Text = MyProfileFolder & "\ultra\rc4.key"
                End If
            Catch ex As Exception

            End Try
            txtRegFile.Text = SettingsFile.GetSettingStr("Settings", "RegFilePath", "")

            Dim Arr() As String
            Try
                Dim AuthHosts As String
                AuthHosts = SettingsFile.GetSettingStr("Settings", "AuthHosts", "")
                If AuthHosts <> "" Then
                    ' Hosts are stored as one colon-separated string, so a value of a:b:c adds
                    ' three list entries.
                    Arr = Split(AuthHosts, ":")
                    For i = 0 To UBound(Arr)
                        Connections_lstAuthHosts.Items.Add(Arr(i))
                    Next
                End If
                ' Rebuilds Hosts from the list and saves it again, so the stored value is
                ' rewritten in the same colon-joined form even when nothing changed.
                RefreshHost()
            Catch ex As Exception

            End Try


            Disconnect_Action = SettingsFile.GetSettingStr("Settings", "DisconnectAction", "")
            ' IndexOf needs an exact match; -1 keeps the first-item default set in Load.
            Dim ActionIndex As Integer = cmdDisconnectAction.Items.IndexOf(Disconnect_Action)
            If ActionIndex >= 0 Then cmdDisconnectAction.SelectedIndex = ActionIndex

        Catch ex As Exception
            DW("Error filling the profile for " & MyProfileName & ": " & ex.ToString)
        End Try
        ' Kept in its own Try so the TightVNC-only fields are still attempted after a failure in
        ' the main block; if SettingsFile was never created the error is swallowed here.
        Try
            If Flavor = "TightVNC" Then
                chkTightBlankScreen.Checked = CBool(SettingsFile.GetSettingStr("Settings", "BlankScreen", "False"))
                chkTightVNCAuth.Checked = CBool(SettingsFile.GetSettingStr("Settings", "UseVncAuthentication", "False"))
                chktvncfiletransfers.Checked = CBool(SettingsFile.GetSettingStr("Settings", "EnableFileTransfers", "False"))
                txtControlPanelPassword.Text = SettingsFile.GetSettingStr("Settings", "ControlPassword", "False")
                txtControlPanelPassword.Text = Decrypt(txtControlPanelPassword.Text, "ENCRYPTION_KEY_PLACEHOLDER")
                Try
                    ' Wrapped separately so a failure on the view-only password is logged without
                    ' undoing the fields already filled above it.
                    txtROPassword.Text = Decrypt(SettingsFile.GetSettingStr("Settings", "PasswordViewOnly", "False"), "ENCRYPTION_KEY_PLACEHOLDER")
                Catch ex As Exception
                    DW(ex.ToString)
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RefreshHost()
        Dim i As Integer
        Dim Host As String
        Hosts = ""
        If Connections_lstAuthHosts.Items.Count > 0 Then
            For i = 0 To Connections_lstAuthHosts.Items.Count - 1
                Host = CStr(Connections_lstAuthHosts.Items(i))
                ' The separator goes after every host except the last, so items a, b, c give a:b:c
                ' and an empty list gives an empty string.
                If i < Connections_lstAuthHosts.Items.Count - 1 Then
                    Hosts = Hosts & Host & ":"
                Else
                    Hosts = Hosts & Host
                End If
            Next
        End If
        Try
            SettingsFile.SaveSettingStr("Settings", "AuthHosts", Hosts)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The name must be stored before the form loads, because Load uses it to decide between
    ''' editing an existing profile and starting a new one.
    ''' </summary>
    Public Sub New(ByVal ProfileName As String)
        MyProfileName = ProfileName
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without saving, though RefreshHost may already have rewritten AuthHosts while the
        ' profile was loading.
        Close()
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        SaveProfile()
    End Sub

End Class
