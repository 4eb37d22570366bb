' Saves the profile edited on this form in three places: an XML settings file, registry-style
' values passed to AppendSetting, and, for the two UltraVNC flavors, an ultravnc.ini file in the
' profile folder. The profile folder and the settings file must exist before CreateRegFile,
' RefreshHost and the first AppendSetting run, because the later steps build their paths from
' MyProfileFolder. Each form control is then written in turn. Most have a matching ini.AddToINI
' call that runs only when Flavor is exactly "UltraVNC" or "UltraVNC 1.1.8". After the settings,
' CreateProfile runs and the form closes.
Imports System.ServiceProcess
Imports System.IO
Partial Public Class frmDeployEditor
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    Private Sub SaveProfile()
        MyProfileName = txtProfileName.Text
        ' PushPathFolder is taken from the directory part of PushPath before anything else,
        ' because the DSM section later looks there for ultra\rc4.key and ultra\plugin\crypto.exe.
        PushPathFolder = System.IO.Path.GetDirectoryName(PS.PushPath)

        ' A blank name exits before anything is written. If creating the folder fails, the error
        ' is logged and shown and the save stops.
        If MyProfileName <> "" Then 'We have a valid profile name to try to create
            ' The folder is the root folder plus the typed name, and the name is reused for the
            ' file names inside it. For example, root C:\P and name Office give the folder
            ' C:\P\Office and the settings file C:\P\Office\Office.xml.
            MyProfileFolder = AllProfilesFolder & "\" & MyProfileName 'Append the profile name to the root profile folder name
            Try
                ' An existing folder is reused as it is, so saving under an existing name writes
                ' into the same folder.
                If Not System.IO.Directory.Exists(MyProfileFolder) Then
                    System.IO.Directory.CreateDirectory(MyProfileFolder) 'Create the new profile folder
                End If
            Catch ex As Exception
                DW("Error creating " & MyProfileFolder & ": " & ex.ToString)
                ' Exit Sub here skips CreateProfile and Me.Close, so the form stays open after a
                ' folder error as well as after a blank name.
                MsgBox("I'm sorry, the profile folder " & MyProfileFolder & " could not be created: " & ex.Message) : Exit Sub
            End Try
        Else
            MsgBox("I'm sorry, you need to enter a profile name to continue.") : Exit Sub
        End If
        ' The XML settings file sits beside the reg file recorded on the next lines, and both are
        ' named after the profile.
        SettingsFile = New clsXML.Settings("vnc", MyProfileFolder & "\" & MyProfileName & ".xml")
        SettingsFile.SaveSettingStr("Settings", "ProfileName", MyProfileName)
        ' Only the path of the reg file is stored here. Its values come from the AppendSetting
        ' calls below.
        SettingsFile.SaveSettingStr("Settings", "ProfileRegFile", MyProfileFolder & "\" & MyProfileName & ".reg")

        Dim encPass As String
        ' Flavor is read from the combo text once and then drives every UltraVNC ini write and the
        ' TightVNC block near the end.
        Flavor = cmbVNCVersion.Text
        ' CreateRegFile and RefreshHost run before the first AppendSetting. Hosts is read later in
        ' the inputs section, after RefreshHost has returned.
        CreateRegFile()
        RefreshHost()      'Write hosts strings to registry entry
        ' The ini path is set even for non-UltraVNC flavors, but it is only written to under the
        ' flavor checks.
        UltraIni = MyProfileFolder & "\" & "ultravnc.ini" 'Set path to this profile's ultravnc.ini file

        'connections
        'Save admin Hash
        Try
            If txtPassword.Text <> "" Then
                AppendSetting("Password", "REG_BINARY", txtPassword.Text)
                ' The encoded password is uppercased and gets "00" appended. The ini passwd entry
                ' on the next line is built the same way from a fresh encoding.
                encPass = UCase(strEncPass(txtPassword.Text, False))
                encPass = Trim(encPass) & "00"
                ' The flavor test is an exact, case-sensitive string match, so any other combo
                ' text skips every ini write in this method.
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("ultravnc", "passwd", UCase(strEncPass(txtPassword.Text, False) & "00"), UltraIni)
            Else
                'Password Cannot Be null
                MsgBox("Warning - you have a blank Password.  The server will probably not start without one.  The word 'Password' is being set as the server password")
                ' The substitute password is put back into the text box so the AppendSetting and
                ' ini calls below encode the same value.
                txtPassword.Text = "password"
                AppendSetting("Password", "REG_BINARY", txtPassword.Text)
                encPass = UCase(strEncPass(txtPassword.Text, False) & "00")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("ultravnc", "passwd", UCase(strEncPass(txtPassword.Text, False) & "00"), UltraIni)
            End If
            'Save Control Hash
            If InStr(LCase(cmbVNCVersion.Text), "tight") <> 0 Then
                If txtROPassword.Text <> "" Then
                    Try
                        AppendSetting("PasswordViewOnly", "REG_BINARY", txtROPassword.Text)
                    Catch ex As Exception
                        DW(ex.ToString)
                    End Try
                End If
            End If
            AppendSetting("DisconnectAction", "REG_SZ", cmdDisconnectAction.SelectedItem)
            'Save Port
            If connections_txtAcceptPort.Text <> "" Then
                ' PortNumber is skipped when the box is empty. The next test still runs on the
                ' same text.
                AppendSetting("PortNumber", "REG_DWORD", connections_txtAcceptPort.Text)
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "PortNumber", connections_txtAcceptPort.Text, UltraIni)
            End If
            ' Val reads leading digits, so "5900" gives AutoPortSelect 0, while "" or "abc" give 0
            ' and turn AutoPortSelect on. "abc" is still written as PortNumber above.
            If Val(connections_txtAcceptPort.Text) = 0 Then
                AppendSetting("AutoPortSelect", DWD, "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AutoPortSelect", "1", UltraIni)
            Else
                AppendSetting("AutoPortSelect", DWD, "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AutoPortSelect", "0", UltraIni)
            End If
            ' IdleTimeout and HTTPPortNumber are passed straight from their text boxes, with no
            ' empty check, unlike PortNumber.
            AppendSetting("IdleTimeout", "REG_DWORD", connections_txtDisconnect.Text)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "IdleTimeout", connections_txtDisconnect.Text, UltraIni)

            'Save Java Port
            AppendSetting("HTTPPortNumber", "REG_DWORD", connections_txtJavaPort.Text)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "HTTPPortNumber", connections_txtJavaPort.Text, UltraIni)
            'Save Performance settings
            If desktop_chkRemoveWallpaper.Checked Then
                AppendSetting("RemoveWallpaper", "REG_DWORD", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "RemoveWallpaper", "1", UltraIni)
            Else
                AppendSetting("RemoveWallpaper", "REG_DWORD", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "RemoveWallpaper", "0", UltraIni)
            End If
            If desktop_chkDisableInterfaceEffects.Checked Then
                AppendSetting("DisableInterfaceEffects", "REG_DWORD", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DisableInterfaceEffects", "1", UltraIni)
            Else
                AppendSetting("DisableInterfaceEffects", "REG_DWORD", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DisableInterfaceEffects", "0", UltraIni)
            End If
            If desktop_chkRemoveBackground.Checked Then
                AppendSetting("RemoveBackground", "REG_DWORD", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "RemoveBackground", "1", UltraIni)
            Else
                AppendSetting("RemoveBackground", "REG_DWORD", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "RemoveBackground", "0", UltraIni)
            End If

            'Miscellaneous
            If hooks_chkUseHooks.Checked Then
                AppendSetting("UseHooks", "REG_DWORD", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "UseHooks", "1", UltraIni)
            Else
                AppendSetting("UseHooks", "REG_DWORD", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "UseHooks", "0", UltraIni)
            End If

            If hooks_chkPollScreen.Checked Then
                AppendSetting("PollScreen", "REG_DWORD", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "PollScreen", "1", UltraIni)
            Else
                AppendSetting("PollScreen", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "PollScreen", "0", UltraIni)
            End If
            If hooks_chkFilterEvents.Checked Then
                AppendSetting("FilterEvents", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "FilterEvents", "1", UltraIni)
            Else
                AppendSetting("FilterEvents", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "FilterEvents", "0", UltraIni)
            End If

            'Vista specific values
            If chkRemoveAero.Checked Then
                AppendSetting("RemoveAero", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "RemoveAero", "1", UltraIni)
            Else
                AppendSetting("RemoveAero", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "RemoveAero", "0", UltraIni)
            End If

            'INPUTS
            Select Case cmbVNCVersion.SelectedItem
                ' This Select Case uses SelectedItem, while Flavor uses Text. The value realvnc4
                ' stores the host list as Hosts, and every other item stores it as AuthHosts.
                Case "realvnc4"
                    If Hosts <> "" Then AppendSetting("Hosts", "reg_sz", Hosts)
                Case Else
                    ' In this single-line If, the part after the colon belongs to the first Then,
                    ' so the ini AuthHosts entry is also written only when Hosts is not empty.
                    If Hosts <> "" Then AppendSetting("AuthHosts", "reg_sz", Hosts) : If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AuthHosts", Hosts, UltraIni)
            End Select
            If inputs_chkAcceptClipboard.Checked Then
                AppendSetting("AcceptClipboard", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AcceptClipboard", "1", UltraIni)
            Else
                AppendSetting("AcceptClipboard", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AcceptClipboard", "0", UltraIni)
            End If
            If inputs_chkAcceptKeyboard.Checked Then
                AppendSetting("AcceptKeyboard", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AcceptKeyboard", "1", UltraIni)
            Else
                AppendSetting("AcceptKeyboard", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AcceptKeyboard", "0", UltraIni)
            End If
            If inputs_chkAcceptPointerEvents.Checked Then
                AppendSetting("AcceptPointerEvents", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AcceptPointerEvents", "1", UltraIni)
            Else
                AppendSetting("AcceptPointerEvents", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AcceptPointerEvents", "0", UltraIni)
            End If
            If inputs_chkAffectScreenSaver.Checked Then
                AppendSetting("AffectScreenSaver", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AffectScreenSaver", "1", UltraIni)
            Else
                AppendSetting("AffectScreenSaver", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AffectScreenSaver", "0", UltraIni)
            End If
            If inputs_chkDisableServerInputs.Checked Then
                AppendSetting("DisableLocalInputs", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DisableLocalInputs", "1", UltraIni)
            Else
                AppendSetting("DisableLocalInputs", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DisableLocalInputs", "0", UltraIni)
            End If
            If inputs_chkSendClipboard.Checked Then
                AppendSetting("SendClipboard", "reg_dword", "1")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "SendClipboard", "1", UltraIni)
            Else
                AppendSetting("SendClipboard", "reg_dword", "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "SendClipboard", "0", UltraIni)
            End If

            'Sharing
            'First find which sharing radio button is checked
            Dim sharing_alwaysshared As Integer
            Dim sharing_neverShared As Integer

            If sharing_chkClientDecidesSharing.Checked = True Then sharing_alwaysshared = 0 : sharing_neverShared = 0
            ' Only the two later checks decide the result. AlwaysShared is 1 only when share-new
            ' is checked and NeverShared is 1 only when no-shared is checked, so client-decides
            ' leaves both at 0.
            If sharing_chkShareNewConnections.Checked = True Then sharing_alwaysshared = 1 Else sharing_alwaysshared = 0
            If sharing_chkNoSharedConnections.Checked = True Then sharing_neverShared = 1 Else sharing_neverShared = 0
            AppendSetting("NeverShared", "reg_dword", sharing_neverShared)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "NeverShared", sharing_neverShared, UltraIni)
            AppendSetting("AlwaysShared", "reg_dword", sharing_alwaysshared)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AlwaysShared", sharing_alwaysshared, UltraIni)

            Dim servwow64 As Integer
            ' servwow64 is reused as the 0/1 value for each of the following checkboxes in turn.
            ' Each one is assigned before it is written.
            If chkDisabletrayIcon.Checked = True Then servwow64 = 1 Else servwow64 = 0
            AppendSetting("DisableTrayIcon", DWD, servwow64)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DisableTrayIcon", servwow64, UltraIni)

            If chkWindowsLogon.Checked = True Then servwow64 = 1 Else servwow64 = 0
            ' MSLogonRequired and NewMSLogon both take the Windows-logon checkbox value.
            AppendSetting("MSLogonRequired", DWD, servwow64)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "MSLogonRequired", servwow64, UltraIni)
            AppendSetting("NewMSLogon", DWD, servwow64)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "NewMSLogon", servwow64, UltraIni)

            If chkAllowShutdown.Checked = True Then servwow64 = 1 Else servwow64 = 0
            AppendSetting("AllowShutdown", DWD, servwow64)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AllowShutdown", servwow64, UltraIni)

            If chkAllowSettings.Checked = True Then servwow64 = 1 Else servwow64 = 0
            AppendSetting("AllowProperties", DWD, servwow64)
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "AllowProperties", servwow64, UltraIni)


            ' Each custom row supplies the name from its first column, the type from sub-item 1
            ' and the value from sub-item 2. These go only through AppendSetting, after the
            ' built-in values. An error in any row is swallowed and ends the loop, so the rows
            ' after it are skipped.
            If lstCustom.Items.Count > 0 Then
                Try
                    For i As Integer = 0 To lstCustom.Items.Count - 1
                        AppendSetting(lstCustom.Items(i).Text, lstCustom.Items(i).SubItems(1).Text, lstCustom.Items(i).SubItems(2).Text)
                    Next
                Catch ex As Exception

                End Try
            End If
            ' Asking permission sets QuerySetting to 4 and then writes QueryAccept. Without it,
            ' QuerySetting is 2 and QueryAccept is not written at all.
            If chkAskPermission.Checked = True Then
                AppendSetting("QuerySetting", DWD, "4")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "QuerySetting", "4", UltraIni)
                'QueryAccept
                If chkAutoAccept.Checked = True Then
                    AppendSetting("QueryAccept", DWD, "1")
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "QueryAccept", "1", UltraIni)
                    'QueryTimeout
                    AppendSetting("QueryTimeout", DWD, Val(txtAutoAccept.Text))
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "QueryTimeout", "5", UltraIni)
                    'QueryIfNoLogon
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "QueryIfNoLogon", "0", UltraIni)
                Else
                    AppendSetting("QueryAccept", DWD, "0")
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "QueryAccept", "0", UltraIni)
                End If
            Else
                AppendSetting("QuerySetting", DWD, "2")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "QuerySetting", "2", UltraIni)
            End If
            ' ConnectPriority is always 0, regardless of the form.
            AppendSetting("ConnectPriority", DWD, "0")
            If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "ConnectPriority", "0", UltraIni)

            ' Only the checkbox turns the plugin on. The combo chooses SecureVNCPlugin only on an
            ' exact match, and any other item, including none, falls to msrc4plugin_noreg.
            If chkuseDSM.Checked = True Then
                AppendSetting("UseDSMPlugin", DWD, "1")
                DW("UseDSM was selected")
                If cmbEncryption.SelectedItem = "SecureVNCPlugin" Then
                    DW("Use SecureVNC")
                    AppendSetting("DSMPlugin", "REG_SZ", "SecureVNCPlugin")
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DSMPlugin", "SecureVNCPlugin.dsm", UltraIni)
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "UseDSMPlugin", "1", UltraIni)
                Else
                    AppendSetting("DSMPlugin", "REG_SZ", "msrc4plugin_noreg")
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "DSMPlugin", "msrc4plugin_noreg.dsm", UltraIni)
                    If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "UseDSMPlugin", "1", UltraIni)

                    If Not File.Exists(PushPathFolder & "\ultra\rc4.key") Then
                        Dim ans As MsgBoxResult
                        ans = MsgBox("I was not able to find an encryption key in the default location.  Would you like me to generate one for you?  All of the servers that you will be connecting to using the DSM key will require the same key as the one that will be created now.  You will need to redeploy VNC to those computers with the DSM box checked in order for them to be accessed using this new key.  Do you want to create the key, now?", vbYesNoCancel, "Need to create an encryption key")
                        If ans = MsgBoxResult.Yes Then
                            Dim CryptoPath As String = PushPathFolder & "\ultra\plugin\crypto.exe"
                            ' If crypto.exe is missing, no key is made and nothing is shown to the
                            ' user.
                            If System.IO.File.Exists(CryptoPath) Then
                                Dim startfolder As String = ""
                                Try
                                    ' WaitForExit blocks until the key generator finishes, so the
                                    ' existence check below sees the file it was told to write at
                                    ' the quoted path.
                                    Process.Start(CryptoPath, "-k """ & PushPathFolder & "\ultra\rc4.key""").WaitForExit()
                                    If File.Exists(PushPathFolder & "\ultra\rc4.key") Then
                                        Try
                                            ' The new key is copied next to the application,
                                            ' overwriting any existing copy. A copy failure is
                                            ' ignored and does not stop the save.
                                            File.Copy(PushPathFolder & "\ultra\rc4.key", Application.StartupPath & "\rc4.key", True)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Catch ex As Exception
                                    DW("Error creating rc4.key file")
                                End Try
                            End If
                        End If
                    End If

                End If
            Else
                DW("No DSM selected")
                AppendSetting("UseDSMPlugin", DWD, "0")
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "UseDSMPlugin", "0", UltraIni)
            End If

            Try
                ' This block runs only when Flavor contains "tight". It repeats the port values
                ' under the RdbPort and HttpPort names when they are not blank, and writes the
                ' TightVNC-only checkboxes as 1 or 0.
                If InStr(LCase(Flavor), "tight") <> 0 Then
                    If txtControlPanelPassword.Text <> "" Then
                        AppendSetting("ControlPassword", "REG_BINARY", txtControlPanelPassword.Text)
                    End If
                    If connections_txtAcceptPort.Text <> "" Then
                        AppendSetting("RdbPort", "REG_DWORD", connections_txtAcceptPort.Text)
                    End If
                    If connections_txtJavaPort.Text <> "" Then
                        AppendSetting("HttpPort", "REG_DWORD", connections_txtJavaPort.Text)
                    End If
                    If chktvncfiletransfers.Checked = True Then
                        AppendSetting("EnableFileTransfers", DWD, "1")
                    Else
                        AppendSetting("EnableFileTransfers", DWD, "0")
                    End If
                    If chkTightVNCAuth.Checked = True Then
                        AppendSetting("UseVncAuthentication", DWD, "1")
                    Else
                        AppendSetting("UseVncAuthentication", DWD, "0")
                    End If
                    If chkTightBlankScreen.Checked = True Then
                        AppendSetting("BlankScreen", DWD, "1")
                    Else
                        AppendSetting("BlankScreen", DWD, "0")
                    End If
                End If
                ' For UltraVNC these four ini values are always set to 1. No control on the form
                ' changes them.
                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("poll", "EnableHook", "1", UltraIni)

                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "primary", "1", UltraIni)

                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "secondary", "1", UltraIni)

                If Flavor = "UltraVNC" Or Flavor = "UltraVNC 1.1.8" Then ini.AddToINI("admin", "CaptureAlphaBlending", "1", UltraIni)

            Catch ex As Exception
                ' Rethrowing sends any error from this block to the outer handler, so one message
                ' covers the whole settings section and the writes after the failure point are
                ' skipped.
                Throw
            End Try
        Catch ex As Exception
            DW("Error saving profile settings: " & ex.ToString)
            MsgBox("Some profile settings could not be saved: " & ex.Message)
        End Try
        ' A failure partway through is logged and shown; the profile is still created from what
        ' was written so far. Only a blank profile name keeps the form open.
        CreateProfile()
        ' Close is reached after CreateProfile whether or not the settings section failed.
        Me.Close()
    End Sub
#End Region
End Class
