' Options dialog that copies stored values from PS into its controls when shown and writes the
' control values back when the user applies them. Load disables Apply and Cancel, shows a wait
' cursor and queues FillValues with BeginInvoke. FillValues fills every tab, calling RDPOptions,
' FillGroups and FillDomainDefaults, and only then re-enables the two buttons. ApplySettings, run
' by both OK and Apply, sets PS from the controls, stores the list order as group ranks and calls
' PS.Flush before and after. Several check boxes and the script-engine list write to PS as soon as
' they change, so those values stick even when the form is cancelled.
Imports Microsoft.Win32, MagicLibrary, clsGeneral, RDPNew.RDPWrapper, WRM.Windows.Forms, clsXML, EldaRix.VNCScanSettings

Public Class frmOptions

    ''' <summary>
    ''' Set True by Cancel and False by OK; callers read it after the form hides. Closing by any
    ''' other route leaves it as it was, so its default False reads the same as OK.
    ''' </summary>
    Public FormCancelled As Boolean
    ''' <summary>
    ''' Set by the data-root change handler just before it closes the form, telling the caller that
    ''' the data, jobs and group paths were repointed.
    ''' </summary>
    Public LocationsChanged As Boolean

    Dim RegKey As RegistryKey
    ''' <summary>
    ''' Built when the form is constructed and points at settings.xml beside the executable;
    ''' GetScanNames declares a local of the same name, which shadows this field there.
    ''' </summary>
    Dim _settings As New Settings("VNCScan", Application.StartupPath & "\settings.xml")
    <System.Runtime.InteropServices.DllImport("vp.dll", EntryPoint:="vncEncryptPasswd", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
            SetLastError:=True)> Private Shared Function vncEncryptPasswd(ByVal encryptedPasswd() As Byte, ByVal _passwd() As Char) As String
    End Function
    <System.Runtime.InteropServices.DllImport("vp.dll", EntryPoint:="vncDecryptPasswd", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
            SetLastError:=True)> Private Shared Function vncDecryptPasswd(ByVal encryptedPasswd As Char) As String
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.realvnc.com/winvncviewer.html")
    End Sub

    ''' <summary>
    ''' Receives the decrypted viewer password before it goes into txtPassword. If Decrypt throws,
    ''' EP keeps its earlier value, which is Nothing on the first fill and shows as an empty box.
    ''' </summary>
    Dim EP As String

    ''' <summary>
    ''' RDPOptions stores PS.RDP_Resolution here and converts it with CInt to position the trackbar.
    ''' </summary>
    Dim Resolution As String
    ''' <summary>
    ''' Copies every stored value into its control. It runs deferred from Load, so it is the step
    ''' that restores the cursor and re-enables Apply and Cancel. Reads that may throw sit in their
    ''' own Try, so a bad value leaves only that control at its designer state and the rest still
    ''' load.
    ''' </summary>
    Private Sub FillValues()
        txtDefaultWebpage.Text = PS.DefaultHomepage
        chkShowDefaultHomepageOnStart.Checked = PS.ShowDefaultHomepageOnStart

        chkUseIP.Checked = PS.UseIP

        txtDataRootPath.Text = PS.SettingsRoot

        chkBackgroundDNS.Checked = PS.DisableDNSCheck

        Dim sVNCPath As String
        sVNCPath = PS.VNCPath
        ' An empty or stale viewer path falls back to vncviewer.exe in the startup folder, and
        ' that fallback is shown even if it does not exist either.
        If sVNCPath = "" Or Not IO.File.Exists(sVNCPath) Then
            sVNCPath = Application.StartupPath & "\vncviewer.exe"
        End If
        txtVncViewer.Text = sVNCPath

        txtSwitches.Text = PS.Switches

        Dim sPushPath As String
        sPushPath = PS.PushPath
        ' Same fallback rule for the push script, using a fixed default path.
        If sPushPath = "" Or Not IO.File.Exists(sPushPath) Then
            sPushPath = "C:\FastPush\vnc7\vnc7.cmd"
        End If
        txtPushPath.Text = sPushPath
        Try
            ' The key text "vncscan" must match the one ApplySettings passes to Encrypt, or the
            ' stored viewer password will not read back.
            EP = Decrypt(PS.Password, "vncscan")
        Catch ex As Exception
        End Try

        chkResolve.Checked = PS.DontResolveDNS
        txtPassword.Text = EP
        Try
            chkUpdates.Checked = PS.CheckForUpdates
        Catch
        End Try

        Try
            chkNLA.Checked = PS.RDP_NLA
        Catch ex As Exception

        End Try

        Try
            chkBackground.Checked = PS.BackgroundScan
            ' The interval is stored in milliseconds, so dividing by 60000 gives minutes; for
            ' example, 600000 shows as 10. If either read throws, the tab falls back to 10 minutes
            ' with background scanning off.
            txtMinutes.Text = PS.BackgroundInterval / 60000
        Catch ex As Exception
            txtMinutes.Text = "10"
            chkBackground.Checked = False
        End Try
        Try
            txtBackupCount.Value = PS.BackupCount
        Catch
        End Try

        chkMultithreadBgScans.Checked = PS.ThreadedBackgroundScan
        If PS.UseIP Then
            chkUseIP.Checked = True
        Else
            chkUseIP.Checked = False
        End If

        ' Only one of the two boxes is set True and neither is set False here, so the other keeps
        ' its designer state.
        If PS.UseWindowsLogon Then
            chkuseWindowsLogin.Checked = True
        Else
            chkUseStandardLogin.Checked = True
        End If

        txtmsLoginName.Text = PS.msLoginName
        Try
            ' Decrypted with the login name read just above as the key, the same pairing
            ' ApplySettings uses; if decryption throws, the box keeps its previous text.
            txtmsLoginPassword.Text = Decrypt(PS.msLoginPassword, txtmsLoginName.Text)
        Catch ex As Exception
        End Try

        Dim WinUserName As String
        Dim WinPassword As String
        Dim winDecrypt As String
        Dim UserParts() As String

        Try
            WinUserName = PS.WindowsUserName
            WinPassword = PS.WindowsPassword
            ' The Windows password is decrypted only when both name and password are stored. It is
            ' keyed by the full stored name, domain prefix included, which matches how
            ' ApplySettings builds _winuser.
            If WinUserName <> "" And WinPassword <> "" Then
                winDecrypt = Decrypt(WinPassword, WinUserName)
                txtWinPassword.Text = winDecrypt
            End If
            ' A backslash splits the stored name into domain and user; for example, "office\admin"
            ' gives domain office and user admin. Only the first two parts are shown, so "a\b\c"
            ' shows a and b. A name without a backslash gets the %HOST% domain placeholder.
            If InStr(WinUserName, "\") <> 0 Then
                UserParts = Split(WinUserName, "\")
                Try
                    txtDomain.Text = UserParts(0)
                Catch ex As Exception
                End Try
                Try
                    txtWinUserName.Text = UserParts(1)
                Catch ex As Exception
                End Try
            Else
                txtWinUserName.Text = WinUserName
                txtDomain.Text = "%HOST%"
            End If
        Catch ex As Exception
        End Try

        ' SMTP user and password are filled only as a pair. If either is empty, or decryption
        ' throws before the user box is set, both boxes keep their designer text.
        If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
            Try
                txtSMTPPass.Text = Decrypt(PS.SMTPPassword, PS.SMTPUser)
                txtSMTPUser.Text = PS.SMTPUser
            Catch ex As Exception
            End Try
        End If

        chkSMTPSSL.Checked = PS.SMTPSSL

        txtSMTPPort.Text = PS.SMTPPort
        chkStatusIcon.Checked = PS.ShowStatus

        txtEmailAddress.Text = PS.FromAddress
        txtSMTP.Text = PS.SMTPServer
        RDPOptions()
        chkPingFirst.Checked = PS.PingFirst

        chkSortGroups.Checked = PS.SortSpecial
        ' The move buttons follow the custom-sort box, matching chkSortGroups_CheckedChanged.
        cmdUp.Enabled = chkSortGroups.Checked
        cmdDown.Enabled = chkSortGroups.Checked

        Dim sDesPassword As String = ""

        sDesPassword = PS.iPassword
        If sDesPassword <> "" Then
            Try
                sDesPassword = Decrypt(sDesPassword, "")
            Catch ex As Exception
            End Try
        End If

        ' A stored RDP port that is empty or not numeric shows as 3389, the standard RDP port.
        If PS.RDPPort <> "" And IsNumeric(PS.RDPPort) Then
            txtRDPPort.Text = PS.RDPPort
        Else
            txtRDPPort.Text = "3389"
        End If

        ' FillGroups reads chkSortGroups to pick its sort order, so it has to run after that box
        ' is set from PS.SortSpecial above.
        Me.FillGroups()

        Dim engine As String = PS.ScriptEngine

        ' Index 0 and 1 map to the two engine file names, the same mapping ApplySettings uses; any
        ' other stored name leaves the list unselected. Setting SelectedIndex raises
        ' cmbScriptEngine_SelectedIndexChanged, which can open the download form.
        Select Case engine
            Case "psexec.exe"
                cmbScriptEngine.SelectedIndex = 1
            Case "beyondexecv2.exe"
                cmbScriptEngine.SelectedIndex = 0
        End Select

        ' When these values differ from the designer state, the assignments fire CheckedChanged
        ' handlers that write the same values straight back to PS.
        chkTotray.Checked = PS.MinimizeToTray
        chkRDPTab.Checked = PS.TabbedRDP
        FillDomainDefaults()
        Me.Cursor = Cursors.Default

        ' Re-enabled only here, so a fill that throws part way leaves Apply and Cancel disabled.
        cmdApply.Enabled = True
        cmdCancel.Enabled = True
    End Sub
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turns off the WinForms check on control access from other threads, for all controls in
        ' the application, not only this form.
        CheckForIllegalCrossThreadCalls = False
        Me.Cursor = Cursors.WaitCursor

        cmdApply.Enabled = False
        cmdCancel.Enabled = False

        ' FillValues runs on the window's thread once Load has returned; Apply and Cancel wait for it.
        Me.BeginInvoke(New MethodInvoker(AddressOf FillValues))

        ' Expands and selects the first pane node, so its page is showing while the deferred fill
        ' runs.
        SettingsPane.PaneNodes(0).Expanded = True
        SettingsPane.SelectedPaneNode = SettingsPane.PaneNodes(0)
    End Sub

    ''' <summary>
    ''' Returns the section names of the groups file at GetGroupsPath. If reading throws, sArray
    ''' stays Nothing, and the caller gets Nothing rather than an empty array.
    ''' </summary>
    Public Function GetScanNames() As String()
        Dim grpFileName As String = GetGroupsPath()

        Dim _settings As New Settings("Groups", grpFileName)
        _settings.XMLFileName = grpFileName
        Dim sArray() As String

        Try
            sArray = _settings.GetSectionNames
        Catch ex As Exception

        End Try

        Return sArray
    End Function

    ''' <summary>
    ''' Fills the remote desktop tab from the RDP_ values. The trackbar position picks the label
    ''' text and a square preview size that grows 30, 40, 50 and 60 pixels, with position 4 reusing
    ''' 60.
    ''' </summary>
    Private Sub RDPOptions()
        Dim compressed As Boolean
        Dim FullScreen As Boolean
        Dim CacheBitmaps As Boolean

        Resolution = PS.RDP_Resolution
        FullScreen = PS.RDP_FullScreen
        CacheBitmaps = PS.RDP_CacheBitmaps
        compressed = PS.RDP_CompressData

        Try
            ' CInt throws on a non-numeric stored value, and the trackbar throws on a value
            ' outside its range; either way the Try leaves the bar, label and picture as they
            ' were.
            TrackBar1.Value = CInt(Resolution)
            ' Example: a stored "2" puts the bar at 2, labels it 1024x768 and sizes the picture 50
            ' by 50.
            Select Case TrackBar1.Value
                Case 0 ' 640 x 480

                    Dim p As New Size
                    p.Height = 30
                    p.Width = 30
                    MonitorPic.Size = p
                    lblResolution.Text = "640x480"
                Case 1 ' 800 x 600
                    lblResolution.Text = "800x600"
                    Dim p As New Size
                    p.Height = 40
                    p.Width = 40
                    MonitorPic.Size = p
                Case 2 ' 1024 x 768
                    lblResolution.Text = "1024x768"
                    Dim p As New Size
                    p.Height = 50
                    p.Width = 50
                    MonitorPic.Size = p
                Case 3 ' 1280 x 1024
                    lblResolution.Text = "1280x1024"
                    Dim p As New Size
                    p.Height = 60
                    p.Width = 60
                    MonitorPic.Size = p
                Case 4 ' fit to window
                    lblResolution.Text = "Fit to Window"
                    Dim p As New Size
                    p.Height = 60
                    p.Width = 60
                    MonitorPic.Size = p
            End Select
        Catch ex As Exception
        End Try

        chkFullScreen.Checked = PS.RDP_FullScreen
        chkCacheBitmaps.Checked = CacheBitmaps
        chkCompression.Checked = compressed
        txtRDPLogin.Text = PS.RDP_Login
        Dim c As New clsGeneral
        Try
            ' Keyed by the RDP login just filled, matching the key ApplySettings uses for
            ' RDP_Password.
            txtRDPPassword.Text = clsGeneral.Decrypt(PS.RDP_Password, txtRDPLogin.Text)
        Catch ex As Exception
        End Try

        chkRedirectCom.Checked = PS.RDP_RedirectPorts
        chkRedirectLPT.Checked = PS.RDP_RedirectPrinters
        chkRedirectHDD.Checked = PS.RDP_RedirectDrives
        chkScrolling.Checked = PS.RDP_SmootheScroll
        chkReconnect.Checked = PS.RDP_Reconnect
        txtReconnect.Text = PS.RDP_MaxAttempts
        ' Sets the bar position a second time without touching the label or picture; a failure
        ' here is ignored.
        Try
            TrackBar1.Value = PS.RDP_Resolution
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts the picker at the drive root of the stored viewer path and accepts the result only if
    ''' the file exists. A cancelled dialog leaves FileName as "vncviewer", which passes only if
    ''' such a file sits in the current directory.
    ''' </summary>
    Private Sub cmdFindViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocateViewer.Click
        With dlgFileOpen
            .FileName = "vncviewer"
            .DefaultExt = ".exe"
            .Filter = "Executables|*.exe"

            Try
                ' GetPathRoot throws on a path with invalid characters; the initial directory then
                ' stays as it was.
                .InitialDirectory = System.IO.Path.GetPathRoot(PS.VNCPath)
            Catch ex As Exception
            End Try
            .CheckFileExists = True
            .ShowDialog()

            If IO.File.Exists(.FileName) Then
                txtVncViewer.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the data root. When the chosen folder differs from the current one, Yes deletes data,
    ''' jobs and profiles under the new folder and then copies the whole old root into it; No only
    ''' creates those three folders; Cancel restores the form and stops. Unless cancelled, the
    ''' handler then points PS and the shared path variables at the new folder, seeds a database
    ''' from vncscan.mdb.bak if none exists, flags LocationsChanged and closes the form.
    ''' </summary>
    Private Sub cmdFindXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeRootPath.Click
        Dim adminDlg As New System.Windows.Forms.FolderBrowserDialog
        adminDlg.SelectedPath = Environment.SpecialFolder.MyDocuments
        ' Leaves with no change unless the dialog returns OK with a folder that exists.
        If adminDlg.ShowDialog() <> DialogResult.OK OrElse Not IO.Directory.Exists(adminDlg.SelectedPath) Then Exit Sub
        Try
            If IO.Directory.Exists(adminDlg.SelectedPath) Then
                ' Choosing the folder already shown skips the prompt and goes straight to
                ' repointing the paths.
                If txtDataRootPath.Text <> adminDlg.SelectedPath Then
                    Select Case MsgBox("You've changed the root location to the data.  Would you like me to COPY all of the files and folders from " & txtDataRootPath.Text & "\VNCScan to " & adminDlg.SelectedPath & "\VNCScan?", MsgBoxStyle.YesNoCancel, "Confirm Data Path Change")
                        Case MsgBoxResult.Yes
                            Me.UseWaitCursor = True
                            Me.Enabled = False
                            Try
                                ' The three folders are deleted with their contents before the
                                ' copy; a folder that is missing throws, and the empty Catch
                                ' absorbs it.
                                IO.Directory.Delete(adminDlg.SelectedPath & "\data", True)
                            Catch

                            End Try
                            Try
                                IO.Directory.Delete(adminDlg.SelectedPath & "\jobs", True)
                            Catch
                            End Try
                            Try
                                IO.Directory.Delete(adminDlg.SelectedPath & "\profiles", True)
                            Catch

                            End Try

                            ' The xcopy switches copy subfolders, including empty ones, go on
                            ' after errors, list each file, include hidden and system files,
                            ' overwrite read-only files, keep attributes and skip prompts. The
                            ' quotes keep paths with spaces intact, and WaitForExit keeps the form
                            ' disabled until the copy ends.
                            Process.Start("xcopy.exe", "/e /c /f /h /r /k /y """ & txtDataRootPath.Text & "\*.*"" """ & adminDlg.SelectedPath & """").WaitForExit()
                        Case MsgBoxResult.No
                            Try
                                ' MkDir throws when the folder already exists, and the empty Catch
                                ' absorbs that.
                                MkDir(adminDlg.SelectedPath & "\data")
                            Catch

                            End Try
                            Try
                                MkDir(adminDlg.SelectedPath & "\jobs")
                            Catch

                            End Try
                            Try
                                MkDir(adminDlg.SelectedPath & "\profiles")
                            Catch

                            End Try


                            ' The shared SettingsRoot, unlike PS.SettingsRoot, is set only in this
                            ' branch.
                            PS.SettingsRoot = adminDlg.SelectedPath
                            SettingsRoot = adminDlg.SelectedPath

                        Case MsgBoxResult.Cancel
                            Me.Enabled = True
                            Me.UseWaitCursor = False
                            Exit Sub
                    End Select
                End If

                ' The box shows the path in lower case, while PS receives it as chosen.
                txtDataRootPath.Text = LCase(adminDlg.SelectedPath)

                PS.SettingsRoot = adminDlg.SelectedPath
                PS.databasepath = adminDlg.SelectedPath & "\data\vncscan.mdb"


                ' A new root without a database gets a copy of vncscan.mdb.bak from the startup
                ' folder. If that copy fails, databasepath still names the missing file.
                If Not IO.File.Exists(adminDlg.SelectedPath & "\data\vncscan.mdb") Then
                    Try
                        IO.File.Copy(Application.StartupPath & "\vncscan.mdb.bak", adminDlg.SelectedPath & "\data\vncscan.mdb")
                    Catch

                    End Try
                End If


                ' GroupsPath is read back from PS after SetDefaultDataPath_settings runs and a new
                ' clsGroupSettings replaces GroupSettings.
                SetDefaultDataPath_settings(adminDlg.SelectedPath)
                GroupSettings = New clsGroupSettings
                GroupsPath = PS.GroupsPath
                ScriptsRoot = PS.SettingsRoot & "\jobs"
                Me.Enabled = True
                Me.UseWaitCursor = False
            End If
            ' Also reached when the chosen folder equals the current one; the form then closes
            ' without FormCancelled being changed.
            LocationsChanged = True
            Me.Visible = False
            Me.Close()
        Catch ex As Exception
            ' A failure is only printed to the debug output. The form stays open, and if the
            ' failure came after the Yes branch disabled the form, it stays disabled.
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the settings, marks the form as not cancelled, then hides and closes it.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        DW("cmdOK Clicked")
        ApplySettings()
        FormCancelled = False
        Me.Visible = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' On every close, including after Cancel, copies an existing viewer path into the shared
    ''' VNCPath; it never cancels the close.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If IO.File.Exists(txtVncViewer.Text) Then
            VNCPath = txtVncViewer.Text
        End If
    End Sub
    ''' <summary>
    ''' Only hides the form. Values already written by the immediate CheckedChanged handlers and the
    ''' engine list stay in PS.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DW("cmdCancel Clicked")
        FormCancelled = True
        Me.Visible = False

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkUpdates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpdates.CheckedChanged

    End Sub

    Private Sub chk640x480_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Resolution = "640x480"
    End Sub
    Private Sub chk800x600_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Resolution = "800x600"
    End Sub
    Private Sub chk1024x768_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Resolution = "1024x768"
    End Sub
    Private Sub chk1280x1024_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Resolution = "1280x1024"
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With dlgFileOpen
            .FileName = "vncscan"
            .DefaultExt = ".htm"
            .Filter = "HTML Files|*.htm"

            .InitialDirectory = System.Windows.Forms.Application.StartupPath
            .CheckFileExists = False
            .ShowDialog()
        End With
    End Sub

    Private Sub cmbResolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmbResolution_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same write-back as OK, but the form stays open.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        DW("CmdApply Clicked")
        ApplySettings()

        MsgBox("Settings have been applied")
    End Sub
    ''' <summary>
    ''' Writes every control back to PS between two PS.Flush calls, then stores the list order as
    ''' group ranks. Each secret is re-encrypted with the same companion key that FillValues
    ''' decrypts with. What gets stored when Encrypt throws differs per secret, as noted below.
    ''' </summary>
    Private Sub ApplySettings()
        DW("Flushing Options for new settings")
        PS.Flush()
        Dim EncryptedPassword As String

        DW("Setting VNCViewer")
        ' The shared VNCPath changes only when the box names an existing file, but PS.VNCPath is
        ' written either way, from whatever VNCPath holds.
        If IO.File.Exists(txtVncViewer.Text) Then
            VNCPath = txtVncViewer.Text
        End If

        PS.VNCPath = VNCPath

        ' An empty homepage box keeps the stored homepage.
        If txtDefaultWebpage.Text <> "" Then
            PS.DefaultHomepage = txtDefaultWebpage.Text
        End If

        PS.ShowDefaultHomepageOnStart = chkShowDefaultHomepageOnStart.Checked


        PS.DontResolveDNS = chkResolve.Checked
        PS.UseIP = chkUseIP.Checked

        PS.PushPath = txtPushPath.Text
        PushPath = txtPushPath.Text

        ' Cleared first, so a failed Encrypt stores an empty viewer password rather than an old
        ' one.
        EncryptedPassword = ""
        Try
            EncryptedPassword = Encrypt(txtPassword.Text, "vncscan")
        Catch ex As Exception
        End Try

        PS.Password = EncryptedPassword

        PS.UseWindowsLogon = chkuseWindowsLogin.Checked
        Try
            ' The name is written before encryption, so if Encrypt throws, the new name is stored
            ' next to the old password value.
            PS.msLoginName = txtmsLoginName.Text
            PS.msLoginPassword = Encrypt(txtmsLoginPassword.Text, txtmsLoginName.Text)

        Catch ex As Exception
        End Try

        PS.DisableDNSCheck = chkBackgroundDNS.Checked
        PS.ThreadedBackgroundScan = chkMultithreadBgScans.Checked
        PS.SMTPSSL = chkSMTPSSL.Checked
        If txtSMTPPort.Text <> "" Then
            PS.SMTPPort = txtSMTPPort.Text
        End If
        ' The SMTP pair is written only when both boxes are filled; clearing either box leaves the
        ' old pair stored.
        If txtSMTPUser.Text <> "" And txtSMTPPass.Text <> "" Then
            Try
                PS.SMTPPassword = Encrypt(txtSMTPPass.Text, txtSMTPUser.Text)
                PS.SMTPUser = txtSMTPUser.Text
            Catch ex As Exception
            End Try
        End If


        ' Saves the trackbar position, which RDPOptions reads back with CInt.
        PS.RDP_Resolution = TrackBar1.Value
        PS.RDP_FullScreen = chkFullScreen.Checked
        PS.RDP_CompressData = chkCompression.Checked
        PS.RDP_CacheBitmaps = chkCacheBitmaps.Checked
        PS.SMTPServer = txtSMTP.Text
        PS.FromAddress = txtEmailAddress.Text

        PS.RDP_NLA = chkNLA.Checked

        Try
            Dim c As New clsGeneral
            ' Like the login pair above, the RDP login is stored even when encrypting its password
            ' throws.
            PS.RDP_Login = txtRDPLogin.Text
            PS.RDP_Password = Encrypt(txtRDPPassword.Text, txtRDPLogin.Text)
        Catch
        End Try

        PS.RDP_RedirectPorts = chkRedirectCom.Checked
        PS.RDP_RedirectPrinters = chkRedirectLPT.Checked
        PS.RDP_RedirectDrives = chkRedirectHDD.Checked
        PS.RDP_SmootheScroll = chkScrolling.Checked
        PS.RDP_Reconnect = chkReconnect.Checked
        PS.RDP_MaxAttempts = txtReconnect.Text

        PS.BackgroundScan = chkBackground.Checked
        PS.BackupCount = txtBackupCount.Value

        Dim s As Int64
        ' Minutes become milliseconds; for example, "5" stores 300000. Val returns 0 for
        ' non-numeric text, so blank, zero or negative entries fall back to 60000, one minute, and
        ' fractions are rounded to whole milliseconds.
        s = (Val(txtMinutes.Text) * 60000)
        If s < 0.1 Then s = 60000
        PS.BackgroundInterval = s
        PS.Switches = txtSwitches.Text
        PS.ShowStatus = chkStatusIcon.Checked

        PS.CheckForUpdates = chkUpdates.Checked

        Try
            Dim _password As String
            Dim _winuser As String

            Dim sPassword As String

            If txtWinUserName.Text <> "" Then
                If txtDomain.Text = "" Then
                    txtDomain.Text = "%HOST%"
                End If
                _winuser = txtDomain.Text & "\" & txtWinUserName.Text
                _password = txtWinPassword.Text
                Try
                    sPassword = Encrypt(_password, _winuser)
                Catch ex As Exception
                End Try


                ' If Encrypt threw, sPassword is still Nothing, and that is what gets stored.
                PS.WindowsPassword = sPassword
                PS.WindowsUserName = _winuser
            Else
                PS.WindowsUserName = ""
                PS.WindowsPassword = ""
            End If
        Catch
        End Try

        Dim iRDPPort As String

        ' Non-numeric port text is stored as 3389, the same default FillValues shows.
        If IsNumeric(txtRDPPort.Text) Then
            iRDPPort = txtRDPPort.Text
        Else
            iRDPPort = "3389"
        End If

        PS.RDPPort = iRDPPort

        ' Mirrors the mapping in FillValues; with no selection (-1), the stored engine is left
        ' alone.
        Select Case cmbScriptEngine.SelectedIndex
            Case 1
                PS.ScriptEngine = "psexec.exe"
            Case 0
                PS.ScriptEngine = "beyondexecv2.exe"
        End Select

        ' The jobs and data paths follow the root box only when those folders exist, so a path
        ' that does not exist changes neither.
        Dim sPathJobs As String = txtDataRootPath.Text & "\jobs"
        If IO.Directory.Exists(sPathJobs) Then
            PS.ScriptsRoot = sPathJobs
            ScriptsRoot = sPathJobs
        End If

        If IO.Directory.Exists(txtDataRootPath.Text) Then
            PS.DataPath = txtDataRootPath.Text
        End If

        PS.DefaultDomainController = txtDomainController.Text
        PS.DefaultDomainName = txtDomainName.Text
        ' The domain admin password is rewritten only when both name and password are filled, so
        ' clearing the password box keeps the old stored one.
        If txtDomainUserName.Text <> "" Then
            PS.DomainAdminName = txtDomainUserName.Text
            If txtDomainPassword.Text <> "" Then
                PS.DomainAdminPassword = Encrypt(txtDomainPassword.Text, txtDomainUserName.Text)
            End If
        End If

        ' Runs before the final flush, so the list order from the up and down buttons is recorded
        ' in the same apply.
        SetGroupRanks()

        DW("Doing Final Flush of Options...")
        PS.Flush()
    End Sub

    ''' <summary>
    ''' Fills the domain tab; the admin password is decrypted with the admin name as key, matching
    ''' ApplySettings.
    ''' </summary>
    Private Sub FillDomainDefaults()
        txtDomainController.Text = PS.DefaultDomainController
        txtDomainName.Text = PS.DefaultDomainName
        txtDomainUserName.Text = PS.DomainAdminName
        Try
            If txtDomainUserName.Text <> "" And PS.DomainAdminPassword <> "" Then
                txtDomainPassword.Text = Decrypt(PS.DomainAdminPassword, txtDomainUserName.Text)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes each group's list position, starting at 0 for the top item, to GroupSettings.SortRank
    ''' under the group's text. If two items share a text, the later position wins.
    ''' </summary>
    Private Sub SetGroupRanks()
        Dim n As Integer
        For n = 0 To lstGroups.Items.Count - 1
            GroupSettings.SortRank(lstGroups.Items(n).Text) = n
        Next
    End Sub

    ''' <summary>
    ''' Picks the push script. A path containing a space prompts first, and No returns with nothing
    ''' changed. An accepted pick goes at once to the box, PS and the shared PushPath, so it holds
    ''' even if the form is cancelled.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        dlgFileOpen.InitialDirectory = "c:\FastPush"
        dlgFileOpen.FileName = "vnc7.cmd"
        dlgFileOpen.DefaultExt = ".cmd"
        dlgFileOpen.Filter = "PushVNC Script|*.cmd"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.ShowDialog()

        If IO.File.Exists(dlgFileOpen.FileName) Then
            ' InStr returns the position of the space, and any non-zero position counts as True.
            If InStr(dlgFileOpen.FileName, " ") Then
                Select Case MsgBox("This path has a space in it.  The push script sometimes has problems when the path has a space in it.  If you experience problems, copy the folder containing the fastpush files to a folder with no spaces in the path then try again.  Email support@helpdesk.example if you have more questions about this." & vbCrLf & vbCrLf & "Would you like to still use this path?", MsgBoxStyle.YesNo, "Path Problem - VNCScan")
                    Case MsgBoxResult.No
                        Exit Sub
                End Select
            End If
            txtPushPath.Text = dlgFileOpen.FileName
            PS.PushPath = dlgFileOpen.FileName
            PushPath = dlgFileOpen.FileName
        End If

    End Sub

    ''' <summary>
    ''' Uses the same position-to-label and preview-size mapping as RDPOptions; the position itself
    ''' is saved only by ApplySettings.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Select Case TrackBar1.Value
            Case 0 ' 640 x 480
                Dim p As New Size
                p.Height = 30
                p.Width = 30
                MonitorPic.Size = p
                lblResolution.Text = "640x480"
            Case 1 ' 800 x 600
                lblResolution.Text = "800x600"
                Dim p As New Size
                p.Height = 40
                p.Width = 40
                MonitorPic.Size = p
            Case 2 ' 1024 x 768
                lblResolution.Text = "1024x768"
                Dim p As New Size
                p.Height = 50
                p.Width = 50
                MonitorPic.Size = p
            Case 3 ' 1280 x 1024
                lblResolution.Text = "1280x1024"

                Dim p As New Size
                p.Height = 60
                p.Width = 60
                MonitorPic.Size = p
            Case 4 ' fit to window
                lblResolution.Text = "Fit to Window"
                Dim p As New Size
                p.Height = 60
                p.Width = 60
                MonitorPic.Size = p
        End Select
    End Sub

    Private Sub chkPingFirst_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPingFirst.CheckedChanged
        ' Written at once, so the value holds even if the form is cancelled.
        PS.PingFirst = chkPingFirst.Checked
    End Sub

    ''' <summary>
    ''' Adds group names from PS.GetGroupNamesSQL, ordered by SortRank when custom sort is on and by
    ''' name otherwise, and skips empty names. The list is not cleared first, so a second call would
    ''' list each group twice.
    ''' </summary>
    Private Sub FillGroups()
        Dim myarry As New System.Collections.ArrayList
        If chkSortGroups.Checked Then
            myarry = PS.GetGroupNamesSQL("SELECT * FROM tblGroups ORDER BY [SortRank]", False)
        Else
            myarry = PS.GetGroupNamesSQL("SELECT * FROM tblGroups ORDER BY [GroupName]", False)
        End If

        Dim _item As String


        For Each _item In myarry
            If _item <> "" Then
                Me.lstGroups.Items.Add(_item)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Moves the first selected group up one place by removing the same ListViewItem and inserting
    ''' it again, then selects it and scrolls to it. With nothing selected, SelectedItems(0) throws
    ''' and the handler just re-enables the button. The button is re-enabled on every exit path.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If Not chkSortGroups.Checked Then Exit Sub
        cmdUp.Enabled = False
        Dim sName As String
        Dim iIndex As Integer
        Dim i As ListViewItem
        Try
            iIndex = Me.lstGroups.SelectedItems(0).Index
            sName = Me.lstGroups.SelectedItems(0).Text
            i = Me.lstGroups.SelectedItems(0)
        Catch ex As Exception
            cmdUp.Enabled = True
            Exit Sub
        End Try
        ' The top item has nowhere to go, so it stays put.
        If iIndex = 0 Then
            cmdUp.Enabled = True
            Exit Sub
        End If
        Me.lstGroups.Items.Remove(i)
        Me.lstGroups.Items.Insert(iIndex - 1, i)
        Try
            Me.lstGroups.Items(iIndex - 1).Selected = True
            Me.lstGroups.Items(iIndex - 1).EnsureVisible()
        Catch ex As Exception
        End Try
        cmdUp.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirror of cmdUp_Click, moving the selected group down one place.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If Not chkSortGroups.Checked Then Exit Sub
        cmdDown.Enabled = False
        Dim sName As String
        Dim iIndex As Integer
        Dim i As ListViewItem
        Try
            iIndex = Me.lstGroups.SelectedItems(0).Index
            sName = Me.lstGroups.SelectedItems(0).Text
            i = Me.lstGroups.SelectedItems(0)
        Catch ex As Exception
            cmdDown.Enabled = True
            Exit Sub
        End Try
        ' The last item stays put.
        If iIndex = Me.lstGroups.Items.Count - 1 Then
            cmdDown.Enabled = True
            Exit Sub
        End If
        Me.lstGroups.Items.Remove(i)
        Me.lstGroups.Items.Insert(iIndex + 1, i)
        Try
            Me.lstGroups.Items(iIndex + 1).Selected = True
            Me.lstGroups.Items(iIndex + 1).EnsureVisible()
        Catch ex As Exception
        End Try
        cmdDown.Enabled = True
    End Sub


    ''' <summary>
    ''' Writes SortSpecial at once and enables GroupBox8 and the move buttons only while custom sort
    ''' is on; the list is not re-sorted here.
    ''' </summary>
    Private Sub chkSortGroups_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSortGroups.CheckedChanged
        PS.SortSpecial = sender.checked
        Me.GroupBox8.Enabled = sender.checked
        cmdUp.Enabled = sender.checked
        cmdDown.Enabled = sender.checked
    End Sub

    ''' <summary>
    ''' Choosing index 1 shows the download form without waiting when that engine's executable is
    ''' missing from the startup folder, and still records that engine. Either choice is written to
    ''' PS at once.
    ''' </summary>
    Private Sub cmbScriptEngine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScriptEngine.SelectedIndexChanged
        Select Case cmbScriptEngine.SelectedIndex
            Case 1
                If Not IO.File.Exists(Application.StartupPath & "\psexec.exe") Then
                    Dim f As New frmDownloadpsexec
                    f.Show()
                End If
                PS.ScriptEngine = "psexec.exe"
            Case 0
                PS.ScriptEngine = "beyondexecv2.exe"
        End Select

    End Sub

    ''' <summary>
    ''' Disables the viewer password box while the Windows logon box is checked.
    ''' </summary>
    Private Sub chkUseWindowsLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkuseWindowsLogin.Checked Then
            txtPassword.Enabled = False
        Else
            txtPassword.Enabled = True
        End If
    End Sub

    Private Sub chkTotray_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTotray.CheckedChanged
        ' Written at once, so the value holds even if the form is cancelled.
        PS.MinimizeToTray = chkTotray.Checked
    End Sub

    Private Sub chkRDPTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRDPTab.CheckedChanged
        ' Written at once, so the value holds even if the form is cancelled.
        PS.TabbedRDP = chkRDPTab.Checked
    End Sub

    Private Sub chkResolve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResolve.CheckedChanged
        ' Written at once; ApplySettings writes the same value again.
        PS.DontResolveDNS = chkResolve.Checked
    End Sub

    ''' <summary>
    ''' Sends a test message through SendEmail with the current, unsaved box values, so they can be
    ''' tried before Apply. The check below treats empty returned text as success and anything else
    ''' as the error to show.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim s As String = SendEmail("Testing Server", True, True, True, "test", txtSMTPUser.Text, txtSMTPPass.Text, chkSMTPSSL.Checked, txtSMTPPort.Text, True, True, True, txtEmailAddress.Text)
        If s <> "" Then
            MsgBox("Error: " & s)
        Else
            MsgBox("Test email has been sent")
        End If
    End Sub
End Class
