' Lets the user create or edit a named scan group: the form loads that group's stored options into
' its controls, and on OK it writes them back through GroupSettings. A caller that edits an
' existing group calls EditGroup before the form is shown, and the Load handler then fills the
' command list, the RDP options and the default profile. On OK the IP range is checked first, then
' ExitScan may be raised, and then WriteSettings saves, flushes, optionally pushes values onto
' every computer in the group, and closes the form. The Closing handler raises RefreshLists only
' when a tracked field was changed after Load.
Imports Ascend.Windows.Forms
Imports Microsoft.Win32
Imports selrolio.SelectAdContainerDialog
Imports Crownwood.Magic.Menus
Imports CubicOrange.Windows.Forms.ActiveDirectory
Imports System.IO
Public Class frmGroupProperties

#Region " Locals"

    ''' <summary>
    ''' Set only by EditGroup; Init reads it at Load so an edited group's profile choice is not
    ''' replaced by the first profile.
    ''' </summary>
    Dim IsEdit As Boolean

    ''' <summary>
    ''' Name the group had when EditGroup loaded it; it stays empty for a new group, so
    ''' WriteSettings adds a new group instead of renaming one.
    ''' </summary>
    Private OrigScanName As String
    ''' <summary>
    ''' Decrypted password shown when the group was loaded.
    ''' </summary>
    Private SavedPass As String
    ''' <summary>
    ''' Reset to False at Load, so changes that EditGroup makes to controls before Load do not
    ''' count; only later edits cause RefreshLists on close.
    ''' </summary>
    Dim ShouldRefresh As Boolean
    ''' <summary>
    ''' Copied from chkScan when OK is pressed and exposed through ShouldScanOnExit.
    ''' </summary>
    Dim ScanOnExit As Boolean = False
    ''' <summary>
    ''' Raised from the Closing handler with _Icons and _NewGroup when ShouldRefresh is set.
    ''' </summary>
    Public Event RefreshLists(ByVal Icons As Boolean, ByVal NewGroup As Boolean)
    ''' <summary>
    ''' Raised on OK before anything is saved, carrying the group name exactly as typed.
    ''' </summary>
    Public Event ExitScan(ByVal Group As String)

    ''' <summary>
    ''' Native entry points declared with Ansi string marshaling; the password helpers this form
    ''' calls are Encrypt and Decrypt.
    ''' </summary>
    Private Declare Ansi Function vncEncryptPasswd Lib "vp.dll" (ByVal encryptedPasswd As Byte(), ByVal _passwd As Char()) As String
    Private Declare Ansi Function vncDecryptPasswd Lib "vp.dll" (ByVal encryptedPasswd As Char()) As String

#End Region
#Region " Myproperties"

    Private _Icons As Boolean
    ''' <summary>
    ''' Set to True whenever the group name text changes, including when EditGroup fills it; nothing
    ''' in this class sets it back to False.
    ''' </summary>
    Private _NewGroup As Boolean
#End Region

    Public Sub New()
        InitializeComponent()
        ' Connect actions are filled here, before EditGroup can run, so EditGroup can match the
        ' stored ConnectAction against the list.
        FillActions()
    End Sub

#Region " OK Button Stuff"

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A bad range aborts OK with the form still open and nothing saved or raised.
        If Not RangeIsGood() Then
            MsgBox("If you are going to input an IP range, it must be valid and count up.  Please correct.")
            Return
        End If
        ScanOnExit = chkScan.Checked
        ' The event fires before WriteSettings, so a handler sees the name before the "Default"
        ' fallback and MakeNice, and before the settings are flushed.
        If ScanOnExit Then
            RaiseEvent ExitScan(txtGroupName.Text)
        End If
        WriteSettings()
    End Sub

#End Region
    Private Function RangeIsGood() As Boolean
        ' Both boxes reading "..." counts as no range and passes; only one of them reading "..."
        ' goes on to the IP check and fails there.
        If ipStart.Text = "..." And ipEnd.Text = "..." Then
            Return True
        Else
            If IsValidIP(ipStart.Text) And IsValidIP(ipEnd.Text) Then
                Dim start() As String = Split(ipStart.Text, ".")
                Dim en() As String = Split(ipEnd.Text, ".")
                ' Val turns each octet text into a number, so "010" and "10" compare as equal.
                If Val(start(0)) < Val(en(0)) Then
                    Return True
                ElseIf Val(start(0)) = Val(en(0)) Then
                    If Val(start(1)) < Val(en(1)) Then
                        Return True
                    ElseIf Val(start(1)) = Val(en(1)) Then
                        If Val(start(2)) < Val(en(2)) Then
                            Return True
                        ElseIf Val(start(2)) = Val(en(2)) Then
                            If Val(start(3)) < Val(en(3)) Then
                                ' These locals are not used for the result; reaching here already
                                ' means the start is lower.
                                Dim startVal As Integer = start(3)
                                Dim endval As Integer = en(3)
                                Return True
                            End If
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns True only when IPAddress.Parse succeeds and its Address property can be read;
    ''' reading Address throws for IPv6 addresses, so those also return False.
    ''' </summary>
    Private Function IsValidIP(ByVal tester As String) As Boolean
        Dim ValidIP As Net.IPAddress
        Try
            ValidIP = New Net.IPAddress(Net.IPAddress.Parse(tester).Address)
        Catch ex As Exception
            Dim msg As String = ex.ToString
            Return False
        End Try

        Return True

    End Function
#Region "Initization of Form"

    ''' <summary>
    ''' Runs from the Load handler; for a new group it fills the profile list and selects the first
    ''' profile.
    ''' </summary>
    Private Sub Init()

        If IsEdit = False Then
            FillDeploymentProfiles()
            Try
                ' An empty profile list makes Items(0) throw, which is swallowed and leaves
                ' nothing selected.
                cmbProfile.SelectedItem = cmbProfile.Items(0)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads every stored option of GroupName into the controls and records it as OrigScanName so a
    ''' changed name on OK becomes a rename. AddingIPs brings the scanning options pane forward.
    ''' Call it before the form loads, because the Load handler reads txtGroupName for the RDP
    ''' options and checks IsEdit.
    ''' </summary>
    Public Sub EditGroup(ByVal GroupName As String, ByVal AddingIPs As Boolean)
        IsEdit = True
        OrigScanName = GroupName
        FillScripts()
        'Set Basics.
        txtGroupName.Text = GroupName
        Me.ipStart.Text = GroupSettings.StartIP(GroupName)
        Me.ipEnd.Text = GroupSettings.EndIP(GroupName)
        txtPort.Text = GroupSettings.PortNum(GroupName)
        txtTimeOut.Text = GroupSettings.TimeOut(GroupName)
        chkUseIP.Checked = GroupSettings.UseIP(GroupName)

        ' Try To Decrypt Username and Password.
        Try
            'Get Raw Information
            Dim WindowsUser As String = GroupSettings.WindowsUserName(GroupName)
            Dim pass As String = GroupSettings.WindowsPassword(GroupName)

            ' The Windows password is decrypted using the whole stored user string, domain part
            ' included, as the second argument; WriteSettings encrypts with the same combined
            ' string.
            If WindowsUser <> "" And pass <> "" Then
                'Decode Windows Password
                Dim MyPassword As String = Decrypt(pass, WindowsUser)
                txtWinPassword.Text = MyPassword
            End If

            'Decode Windows UserName
            If InStr(WindowsUser, "\") Then
                Dim strArray() As String = Split(WindowsUser, "\")
                Try
                    txtDomain.Text = strArray(0)
                Catch ex As Exception

                End Try
                Try
                    txtWinUserName.Text = strArray(1)
                Catch ex As Exception

                End Try


            Else
                txtWinUserName.Text = WindowsUser
                txtDomain.Text = "%HOST%"
            End If
        Catch ex As Exception
        End Try

        chkWOLFirst.Checked = CBool(GroupSettings.SendWOL(GroupName))
        Dim VNCPass As String = ""
        Try
            ' The group password is decrypted with the same fixed key WriteSettings uses for
            ' GroupSettings.Password; on failure the box is left empty.
            VNCPass = Decrypt(GroupSettings.Password(GroupName), "vncscan")
        Catch ex As Exception

        End Try
        txtVNCPassword.Text = VNCPass
        SavedPass = txtVNCPassword.Text
        chkMacAddress.Checked = CBool(GroupSettings.ResolveMac(GroupName))
        chkLoggedOn.Checked = CBool(GroupSettings.FindUser(GroupName))
        txtThreads.Text = GroupSettings.Threads(GroupName)
        chkPingEverything.Checked = CBool(GroupSettings.PingEverything(GroupName))
        chkPromptForNewLog.Checked = CBool(GroupSettings.AddLogEntry(GroupName))
        txtSwitches.Text = GroupSettings.Switches(GroupName)
        chkNLA.Checked = GroupSettings.RDP_NLA(GroupName)
        chkNoBackgroundScans.Checked = GroupSettings.NoBackgroundScan(GroupName)
        chkVNC.Checked = CBool(GroupSettings.bgVNC(GroupName))
        chkRDP.Checked = CBool(GroupSettings.bgRDP(GroupName))
        chkPing.Checked = CBool(GroupSettings.bgPing(GroupName))
        chkOfflineEmail.Checked = CBool(GroupSettings.EmailOnDown(GroupName))
        chkOnlineEmail.Checked = CBool(GroupSettings.EmailOnUp(GroupName))
        chkRunCommand.Checked = CBool(GroupSettings.RunCommandOnDown(GroupName))
        chkConnectOnUp.Checked = CBool(GroupSettings.ConnectOnUp(GroupName))
        chkOnlineScript.Checked = CBool(GroupSettings.RunScriptOnUp(GroupName))
        cmbScripts.Text = GroupSettings.ScriptToRun(GroupName)
        cmbCommands.Text = GroupSettings.CommandToRun(GroupName)
        ' Refilled here because Init skips it once IsEdit is True; it also preselects item 0
        ' before the stored profile is matched below.
        FillDeploymentProfiles()
        Dim i As Integer
        'Get Pre - Post connnection actions.
        Dim pre As String = GroupSettings.BeforeAction(GroupName)
        ' Any stored value other than the two named actions, including an empty one, selects the
        ' do-nothing option.
        If pre = "Start VNC" Then
            r_StartVNC.Checked = True
        ElseIf pre = "Install VNC" Then
            r_PushVNC.Checked = True
        Else
            r_DoNothing1.Checked = True
        End If
        Dim post As String = GroupSettings.AfterAction(GroupName)
        If post = "Stop VNC" Then
            r_StopVNC.Checked = True
        ElseIf post = "Remove VNC" Then
            r_RemoveVNC.Checked = True
        Else
            r_DoNothing2.Checked = True
        End If
        'Deployment Profiles
        Dim dg As String = GroupSettings.DeploymentGroup(GroupName)
        ' A stored profile that is no longer in the list leaves the item 0 selection made by
        ' FillDeploymentProfiles.
        If dg <> "" Then
            Try
                For i = 0 To cmbProfile.Items.Count - 1
                    If cmbProfile.Items(i) = GroupSettings.DeploymentGroup(GroupName) Then
                        cmbProfile.SelectedItem = cmbProfile.Items(i)
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
        Else
            Try
                ' With no stored profile the second entry is chosen; with fewer than two profiles
                ' this throws, and the item 0 selection stays.
                cmbProfile.SelectedItem = cmbProfile.Items(1)
                cmbProfile.SelectedIndex = 1
            Catch ex As Exception
            End Try
        End If

        Try
            Me.chkUseDSM.Checked = CBool(GroupSettings.UseDSM(GroupName))
        Catch ex As Exception
        End Try
        Me.chkuseWindowsLogin.Checked = GroupSettings.UseWindowsLogon(GroupName)
        Me.txtmsLoginName.Text = GroupSettings.msLoginName(GroupName)
        Try
            Me.txtmsLoginPassword.Text = Decrypt(GroupSettings.msLoginPassword(GroupName), Me.txtmsLoginName.Text)
        Catch ex As Exception
        End Try

        Try
            ' A stored viewer path that no longer exists on disk is replaced in the box by the
            ' program-wide path from PS.
            If System.IO.File.Exists(GroupSettings.ViewerPath(GroupName)) Then
                Me.txtViewerPath.Text = GroupSettings.ViewerPath(GroupName)
            Else
                Me.txtViewerPath.Text = PS.VNCPath
            End If
        Catch

        End Try
        ' Rebuilds the "host:port" form that WriteSettings splits apart; nothing is shown when no
        ' host is stored.
        If GroupSettings.ProxyHost(GroupName) <> "" Then
            Me.txtRepeater.Text = GroupSettings.ProxyHost(GroupName) & ":" & GroupSettings.ProxyPort(GroupName)
        End If

        Me.chkCheckBeforeConnect.Checked = GroupSettings.CheckConnection(GroupName)
        Dim com As String = GroupSettings.strReadFilter(GroupName)
        ' Either a stored word filter or stored exceptions ticks chkWordFilter.
        If Len(com) > 0 Then
            Me.txtWordFilter.Text = com
            Me.chkWordFilter.Checked = True
        End If
        com = GroupSettings.strReadExceptions(GroupName)
        If Len(com) > 0 Then
            Me.txtExcludes.Text = com
            Me.chkWordFilter.Checked = True
        End If

        'Fill The Company List
        Me.FillCompanies()
        ' MyCompany is set before selecting so that InfoClosed can reselect the same company after
        ' the list is refilled.
        MyCompany = GroupSettings.CompanyName(GroupName)
        SelectCompany(GroupSettings.CompanyName(GroupName))
        Try
            ' Item 0 is the default connect action; the loop below replaces it only on an exact
            ' match with the stored value.
            Me.cmbConnectAction.SelectedItem = Me.cmbConnectAction.Items(0)
        Catch EX As Exception

        End Try

        Try
            For i = 0 To Me.cmbConnectAction.Items.Count - 1
                If Me.cmbConnectAction.Items(i) = GroupSettings.ConnectAction(GroupName) Then
                    Me.cmbConnectAction.SelectedItem = Me.cmbConnectAction.Items(i)
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Try
            cmbTag.Text = GroupSettings.Tag(GroupName)
        Catch ex As Exception

        End Try
        Try
            If AddingIPs Then
                Me.pScanningOptions.Select()
                Me.pScanningOptions.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the names of the subfolders of PS.ProfilePath, creating that folder first if needed,
    ''' or Nothing when the folder cannot be created or listed. The array has one more slot than
    ''' there are folders: 3 folders give 4 slots, the last left Nothing, and none gives one Nothing
    ''' slot. Callers skip empty entries for this reason.
    ''' </summary>
    Private Function GetProfiles() As String()
        PS.Flush()
        Dim profilepath As String = PS.ProfilePath
        Try
            If Not System.IO.Directory.Exists(profilepath) Then
                System.IO.Directory.CreateDirectory(profilepath)
            End If
        Catch ex As Exception
            Return Nothing
        End Try

        Dim dirs(500) As System.IO.DirectoryInfo
        Dim di As New System.IO.DirectoryInfo(profilepath)
        ' The 501-slot allocation above is discarded here; the array takes the length
        ' GetDirectories returns.
        dirs = di.GetDirectories
        Try
            Dim newdir(UBound(dirs) + 1) As String
            For i = 0 To UBound(dirs)
                newdir(i) = dirs(i).Name
            Next
            Return newdir
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Clears and refills cmbProfile from GetProfiles and selects the first entry when there is
    ''' one.
    ''' </summary>
    Private Sub FillDeploymentProfiles()

        cmbProfile.Items.Clear()
        Dim ds(500) As String
        ds = GetProfiles()
        Try
            ' When GetProfiles returns Nothing, reading Length throws; the catch leaves the list
            ' empty.
            If ds.Length > 0 Then

                For i = 0 To UBound(ds)
                    ' Drops the trailing Nothing slot that GetProfiles always adds, since in VB a
                    ' Nothing string compares equal to "".
                    If ds(i) <> "" Then
                        cmbProfile.Items.Add(ds(i))
                    End If

                Next
                If cmbProfile.Items.Count > 0 Then
                    cmbProfile.SelectedItem = cmbProfile.Items(0)
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each Add has its own Try, so one failing name does not stop the rest; a Nothing array makes
    ''' UBound throw, and the list stays empty.
    ''' </summary>
    Private Sub FillCompanies()
        Dim comp() As String = PS.EnumerateCompanyNames()
        cmbCompany.Items.Clear()
        Try
            For i = 0 To UBound(comp)
                Try
                    cmbCompany.Items.Add(comp(i))
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Selects the first entry equal to Name; with no match the current selection is left as it
    ''' was.
    ''' </summary>
    Private Sub SelectCompany(ByVal Name As String)
        Try
            For i = 0 To cmbCompany.Items.Count - 1
                If cmbCompany.Items(i) = Name Then
                    cmbCompany.SelectedItem = cmbCompany.Items(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delegates the range check to IPRangeCollection.isValidRange on the two IP boxes.
    ''' </summary>
    Private Function CheckRange() As Boolean
        Dim cal As New vncscan.IPCalculator.IPRangeCollection
        Return cal.isValidRange(ipStart.Text, ipEnd.Text)
    End Function

    ''' <summary>
    ''' Fills cmbCommands with the Name value of each section in the Commands settings file,
    ''' skipping sections whose Name is blank, then sorts the list.
    ''' </summary>
    Private Sub FillCommands()
        'Fill Commands
        Dim tmpstr As String = ""
        Dim i As Integer
        Dim fname As String = ""
        Dim co As New clsXML.Settings("Commands", Module1.GetCommandsPath)
        Dim MyArray As Array = co.GetSectionNames
        cmbCommands.Items.Clear()
        If MyArray.Length > 0 Then
            For i = 0 To UBound(MyArray)
                tmpstr = ""
                If co.GetSettingStr(MyArray(i), "Name") <> "" Then
                    fname = co.GetSettingStr(MyArray(i), "Name")

                    cmbCommands.Items.Add(fname)
                End If
            Next
            Try
                cmbCommands.Sorted = True
            Catch
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Saves every control into GroupSettings under the cleaned name, flushes, registers the group
    ''' in the sorted list, optionally pushes settings onto the group's computers, and closes the
    ''' form. Because ForceSettings runs after the password box has been overwritten with its
    ''' encrypted text, each computer receives that encrypted form.
    ''' </summary>
    Private Sub WriteSettings()
        Me.UseWaitCursor = True

        ' A blank name falls back to "Default"; when the group was also new, OrigScanName is set
        ' to match so no rename is tried.
        If OrigScanName = "" And txtGroupName.Text = "" Then
            OrigScanName = "Default"
            txtGroupName.Text = "Default"
        End If
        If txtGroupName.Text = "" Then
            txtGroupName.Text = "Default"
        End If
        ' CurrentGroup is the cleaned name after the fallback to "Default"; every write in this
        ' method goes to it. A renamed group's row is renamed before a missing row is added.
        Dim CurrentGroup As String = MakeNice(txtGroupName.Text)
        Dim newgroupname As String = ipStart.Text
        Dim endrange As String = ipEnd.Text
        If OrigScanName <> "" And CurrentGroup <> OrigScanName Then
            GroupSettings.RenameGroup(OrigScanName, CurrentGroup)
        End If
        If Not GroupSettings.GroupExists(CurrentGroup) Then
            GroupSettings.AddGroup(CurrentGroup)
        End If
        GroupSettings.StartIP(CurrentGroup) = ipStart.Text
        GroupSettings.EndIP(CurrentGroup) = ipEnd.Text
        GroupSettings.PortNum(CurrentGroup) = txtPort.Text
        GroupSettings.TimeOut(CurrentGroup) = txtTimeOut.Text

        GroupSettings.ResolveMac(CurrentGroup) = chkMacAddress.Checked
        GroupSettings.FindUser(CurrentGroup) = chkLoggedOn.Checked
        GroupSettings.SendWOL(CurrentGroup) = chkWOLFirst.Checked
        GroupSettings.NoBackgroundScan(CurrentGroup) = chkNoBackgroundScans.Checked
        GroupSettings.bgPing(CurrentGroup) = chkPing.Checked
        GroupSettings.bgVNC(CurrentGroup) = chkVNC.Checked
        GroupSettings.bgRDP(CurrentGroup) = chkRDP.Checked
        GroupSettings.EmailOnUp(CurrentGroup) = chkOnlineEmail.Checked
        GroupSettings.EmailOnDown(CurrentGroup) = chkOfflineEmail.Checked
        GroupSettings.ConnectOnUp(CurrentGroup) = chkConnectOnUp.Checked
        GroupSettings.RunCommandOnDown(CurrentGroup) = chkRunCommand.Checked
        GroupSettings.RunScriptOnUp(CurrentGroup) = chkOnlineScript.Checked
        Try
            ' When the matching checkbox is off the stored script or command is cleared, so an old
            ' choice does not stay behind.
            If chkOnlineScript.Checked Then
                GroupSettings.ScriptToRun(CurrentGroup) = cmbScripts.Text
            Else
                GroupSettings.ScriptToRun(CurrentGroup) = ""
            End If
        Catch ex As Exception
        End Try
        Try
            If chkRunCommand.Checked Then
                GroupSettings.CommandToRun(CurrentGroup) = cmbCommands.Text
            Else
                GroupSettings.CommandToRun(CurrentGroup) = ""
            End If
        Catch ex As Exception
        End Try

        ' At most one radio in each set is checked, so only one of these writes happens; with none
        ' checked the stored action is left unchanged.
        If r_DoNothing1.Checked Then
            GroupSettings.BeforeAction(CurrentGroup) = "Do Nothing"
        End If
        If r_PushVNC.Checked Then
            GroupSettings.BeforeAction(CurrentGroup) = "Install VNC"
        End If
        If r_StartVNC.Checked Then
            GroupSettings.BeforeAction(CurrentGroup) = "Start VNC"
        End If
        GroupSettings.DeploymentGroup(CurrentGroup) = cmbProfile.SelectedItem

        If r_DoNothing2.Checked Then
            GroupSettings.AfterAction(CurrentGroup) = "Do Nothing"
        End If
        If r_RemoveVNC.Checked Then
            GroupSettings.AfterAction(CurrentGroup) = "Remove VNC"
        End If
        If r_StopVNC.Checked Then
            GroupSettings.AfterAction(CurrentGroup) = "Stop VNC"
        End If
        GroupSettings.PingEverything(CurrentGroup) = chkPingEverything.Checked
        GroupSettings.CheckConnection(CurrentGroup) = chkCheckBeforeConnect.Checked
        GroupSettings.AddLogEntry(CurrentGroup) = chkPromptForNewLog.Checked
        GroupSettings.UseIP(CurrentGroup) = chkUseIP.Checked
        GroupSettings.UseWindowsLogon(CurrentGroup) = Me.chkuseWindowsLogin.Checked
        GroupSettings.msLoginName(CurrentGroup) = Me.txtmsLoginName.Text
        Try
            GroupSettings.msLoginPassword(CurrentGroup) = Encrypt(Me.txtmsLoginPassword.Text, Me.txtmsLoginName.Text)
        Catch ex As Exception
        End Try
        ' An existing file is saved and a blank box clears the setting; a non-blank path to a
        ' missing file leaves the previous stored path in place.
        If System.IO.File.Exists(Me.txtViewerPath.Text) Then
            GroupSettings.ViewerPath(CurrentGroup) = Me.txtViewerPath.Text
        End If

        If Me.txtViewerPath.Text = "" Then
            GroupSettings.ViewerPath(CurrentGroup) = ""
        End If
        GroupSettings.Switches(CurrentGroup) = Me.txtSwitches.Text
        ' "relay:5901" stores host "relay" and port "5901"; text with no colon clears both values.
        If InStr(Me.txtRepeater.Text, ":") Then
            Try
                Dim proxy() As String = Split(Me.txtRepeater.Text, ":")
                GroupSettings.ProxyHost(CurrentGroup) = proxy(0)
                GroupSettings.ProxyPort(CurrentGroup) = proxy(1)
            Catch ex As Exception
            End Try
        Else
            GroupSettings.ProxyPort(CurrentGroup) = ""
            GroupSettings.ProxyHost(CurrentGroup) = ""

        End If

        GroupSettings.UseDSM(CurrentGroup) = chkUseDSM.Checked
        Try
            If txtWinUserName.Text <> "" Then
                If txtDomain.Text = "" Then
                    txtDomain.Text = "%HOST%"
                End If
                Dim MyWinUser As String = txtDomain.Text & "\" & txtWinUserName.Text
                Dim MyWinPassword As String = txtWinPassword.Text
                Dim EncWinPass As String
                Try
                    EncWinPass = Encrypt(MyWinPassword, MyWinUser)
                Catch ex As Exception

                End Try

                GroupSettings.WindowsPassword(CurrentGroup) = EncWinPass
                GroupSettings.WindowsUserName(CurrentGroup) = MyWinUser

            Else
                GroupSettings.WindowsUserName(CurrentGroup) = ""
                GroupSettings.WindowsPassword(CurrentGroup) = ""
            End If
        Catch ex As Exception
        End Try


        GroupSettings.ConnectAction(CurrentGroup) = Me.cmbConnectAction.SelectedItem
        Dim enc() As Byte
        ReDim enc(16)
        Try
            ' Two encrypted forms of the same password are stored, each with its own fixed key;
            ' Password uses the key EditGroup decrypts with.
            GroupSettings.PasswordEnc(CurrentGroup) = Encrypt(txtVNCPassword.Text, "Selrolio")
        Catch ex As Exception
        End Try
        Dim encPass As String = ""
        Try
            encPass = Encrypt(txtVNCPassword.Text, "vncscan")
        Catch ex As Exception
        End Try


        GroupSettings.Password(CurrentGroup) = encPass

        ' From here the box holds the encrypted text, which ForceSettings later copies to each
        ' computer.
        txtVNCPassword.Text = encPass

        ' Thread count and IP count are only updated when a range was entered; otherwise their
        ' previous stored values stay.
        If ipStart.Text <> "..." And Me.ipEnd.Text <> "..." Then
            Dim numthreads As Integer = CInt(txtThreads.Value)
            Dim calc As vncscan.RangeCounter
            calc = New vncscan.RangeCounter(Me.ipStart.Text, Me.ipEnd.Text)
            Dim count As Integer = calc.GetIPCount
            If count = 0 Then
                MsgBox("You have input an invalid range of IP addresses.")
            ElseIf count > 1 Then
                ' The cap is one thread per five addresses, rounded by CInt: 100 addresses allow
                ' 20 threads, and 12 addresses give 2.4, which rounds to 2, raised to the
                ' control's Minimum if that is higher. A single address skips the cap.
                Dim BestCount As Integer = CInt(count / 5)
                If BestCount < txtThreads.Minimum Then
                    BestCount = CInt(txtThreads.Minimum)
                End If
                If txtThreads.Value > BestCount Then
                    MsgBox("Your thread count is too high for this number of computers.  I am changing it to " & BestCount)
                    txtThreads.Value = BestCount
                End If
            End If
            GroupSettings.Threads(CurrentGroup) = Me.txtThreads.Text
            GroupSettings.IPCount(CurrentGroup) = count
            GroupSettings.ConnectAction(CurrentGroup) = Me.cmbConnectAction.SelectedItem

        End If

        ' Removes every asterisk from both filter boxes, so "*lab*" becomes "lab".
        txtWordFilter.Text = Replace(txtWordFilter.Text(), "*", "")
        txtExcludes.Text = Replace(txtExcludes.Text(), "*", "")
        GroupSettings.CompanyName(CurrentGroup) = cmbCompany.Text
        GroupSettings.Tag(CurrentGroup) = cmbTag.Text
        GroupSettings.RDP_Resolution(CurrentGroup) = TrackBar1.Value
        GroupSettings.RDP_FullScreen(CurrentGroup) = chkFullScreen.Checked
        GroupSettings.RDP_CompressData(CurrentGroup) = chkCompression.Checked
        GroupSettings.RDP_CacheBitmaps(CurrentGroup) = chkCacheBitmaps.Checked
        GroupSettings.RDP_NLA(CurrentGroup) = chkNLA.Checked
        Try
            Dim gn As New clsGeneral
            GroupSettings.RDP_Login(CurrentGroup) = txtRDPLogin.Text
            GroupSettings.RDP_Password(CurrentGroup) = Encrypt(txtRDPPassword.Text, txtRDPLogin.Text)

        Catch ex As Exception

        End Try
        GroupSettings.RDP_RedirectPorts(CurrentGroup) = chkRedirectCom.Checked
        GroupSettings.RDP_RedirectPrinters(CurrentGroup) = chkRedirectLPT.Checked
        GroupSettings.RDP_RedirectDrives(CurrentGroup) = chkRedirectHDD.Checked
        GroupSettings.RDP_SmootheScroll(CurrentGroup) = chkScrolling.Checked
        GroupSettings.RDP_Reconnect(CurrentGroup) = chkReconnect.Checked
        GroupSettings.RDP_Console(CurrentGroup) = chkConsole.Checked
        GroupSettings.TS_Override(CurrentGroup) = Me.chkTSOverRide.Checked
        ' A non-numeric RDP port is stored as the default 3389; RDPOptions applies the same
        ' fallback when loading.
        If IsNumeric(Me.txtRDPPort.Text) Then
            GroupSettings.RDPPort(CurrentGroup) = Me.txtRDPPort.Text
        Else
            GroupSettings.RDPPort(CurrentGroup) = "3389"
        End If
        ' Flushed before AddSortedGroup and ForceSettings so that they work against the saved
        ' group values.
        GroupSettings.Flush()
        AddSortedGroup(CurrentGroup)
        If chkforce.Checked Then
            ForceSettings(CurrentGroup)
        End If
        ' Closing raises the Closing handler, which sends RefreshLists if something changed.
        Me.Close()
    End Sub

    ''' <summary>
    ''' For each computer listed under the group, copies the group's connection values onto it and
    ''' clears its own overrides (command line, Windows credentials and the override flags). The
    ''' whole loop shares one Try, so an exception stops updating the computers that remain.
    ''' </summary>
    Private Sub ForceSettings(ByVal MyScanName As String)

        Dim MyComputers As New ArrayList
        MyComputers = GroupSettings.GetComputerNames_AL(MyScanName)
        Try
            For i = 0 To MyComputers.Count - 1
                gComputer.CommandLine(MyComputers.Item(i), MyScanName) = ""
                gComputer.Password(MyComputers.Item(i), MyScanName) = txtVNCPassword.Text
                gComputer.UseWindowsLogon(MyComputers.Item(i), MyScanName) = chkuseWindowsLogin.Checked
                gComputer.msLoginName(MyComputers.Item(i), MyScanName) = Me.txtmsLoginName.Text
                ' Takes the already encrypted group value rather than the box text, so each
                ' computer stores the same form as the group.
                gComputer.msLoginPassword(MyComputers.Item(i), MyScanName) = GroupSettings.msLoginPassword(MyScanName)

                gComputer.ViewerPath(MyComputers.Item(i), MyScanName) = Me.txtViewerPath.Text
                If chkUseDSM.Checked Then
                    gComputer.UseDSM(MyComputers.Item(i), MyScanName) = True
                Else
                    gComputer.UseDSM(MyComputers.Item(i), MyScanName) = False
                End If
                gComputer.UseIP(MyComputers.Item(i), MyScanName) = chkUseIP.Checked
                gComputer.WindowsUserName(MyComputers.Item(i), MyScanName) = ""
                gComputer.WindowsPassword(MyComputers.Item(i), MyScanName) = ""
                gComputer.bgOverRide(MyComputers.Item(i), MyScanName) = False
                gComputer.OverrideAction(MyComputers.Item(i), MyScanName) = False
                gComputer.TS_Override(MyComputers.Item(i), MyScanName) = False
                gComputer.PortNum(MyComputers.Item(i), MyScanName) = txtPort.Text
                gComputer.OverrideCommandLine(MyComputers.Item(i), MyScanName) = False
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the RDP settings stored under the name currently in txtGroupName into the RDP
    ''' controls. It runs from Load, so a group's own values appear only if EditGroup filled the
    ''' name first.
    ''' </summary>
    Private Sub RDPOptions()
        Dim CurrentGroup As String = MakeNice(txtGroupName.Text)
        Dim resolution As String = GroupSettings.RDP_Resolution(CurrentGroup)
        Dim fs As Boolean = CBool(GroupSettings.RDP_FullScreen(CurrentGroup))
        Dim cache As Boolean = CBool(GroupSettings.RDP_CacheBitmaps(CurrentGroup))
        Dim compress As Boolean = CBool(GroupSettings.RDP_CompressData(CurrentGroup))
        Try
            ' The bar accepts 0 to 4; any other stored value makes this assignment throw, and the
            ' catch leaves the label and preview unchanged. This mapping must stay in step with
            ' TrackBar1_Scroll.
            Me.TrackBar1.Value = resolution
            Select Case Me.TrackBar1.Value
                Case 0
                    Dim previewSize As New Size
                    previewSize.Height = 30
                    previewSize.Width = 30
                    Me.MonitorPic.Size = previewSize
                    Me.lblResolution.Text = "640x480"
                Case 1
                    Me.lblResolution.Text = "800x600"
                    Dim previewSize As New Size
                    previewSize.Height = 40
                    previewSize.Width = 40
                    Me.MonitorPic.Size = previewSize
                Case 2
                    Me.lblResolution.Text = "1024x768"
                    Dim previewSize As New Size
                    previewSize.Height = 50
                    previewSize.Width = 50
                    Me.MonitorPic.Size = previewSize
                Case 3
                    Me.lblResolution.Text = "1280x1024"
                    Dim previewSize As New Size
                    previewSize.Height = 60
                    previewSize.Width = 60
                    Me.MonitorPic.Size = previewSize
                Case 4
                    Me.lblResolution.Text = "Fit to Screen"
                    Dim previewSize As New Size
                    previewSize.Height = 60
                    previewSize.Width = 60
                    Me.MonitorPic.Size = previewSize
            End Select
        Catch ex As Exception

        End Try

        Me.chkFullScreen.Checked = CBool(GroupSettings.RDP_FullScreen(CurrentGroup))
        Me.chkCacheBitmaps.Checked = cache
        Me.chkCompression.Checked = compress


        txtRDPLogin.Text = GroupSettings.RDP_Login(CurrentGroup)
        Dim MyGen As New clsGeneral
        Try
            ' The RDP password is decrypted with the login name as the second argument, matching
            ' the Encrypt call in WriteSettings.
            txtRDPPassword.Text = MyGen.Decrypt(GroupSettings.RDP_Password(CurrentGroup), txtRDPLogin.Text)
        Catch ex As Exception
        End Try

        Me.chkRedirectCom.Checked = CBool(GroupSettings.RDP_RedirectPorts(CurrentGroup))
        Me.chkRedirectLPT.Checked = CBool(GroupSettings.RDP_RedirectPrinters(CurrentGroup))
        Me.chkRedirectHDD.Checked = CBool(GroupSettings.RDP_RedirectDrives(CurrentGroup))
        Me.chkScrolling.Checked = CBool(GroupSettings.RDP_SmootheScroll(CurrentGroup))
        Me.chkReconnect.Checked = CBool(GroupSettings.RDP_Reconnect(CurrentGroup))
        Try
            Me.TrackBar1.Value = CInt(GroupSettings.RDP_Resolution(CurrentGroup))
        Catch ex As Exception
        End Try

        chkTSOverRide.Checked = GroupSettings.TS_Override(CurrentGroup)
        Me.chkConsole.Checked = CBool(GroupSettings.RDP_Console(CurrentGroup))
        ' Shows 3389 when the stored port is empty or not numeric.
        If GroupSettings.RDPPort(CurrentGroup) <> "" And IsNumeric(GroupSettings.RDPPort(CurrentGroup)) Then
            Me.txtRDPPort.Text = GroupSettings.RDPPort(CurrentGroup)
        Else
            Me.txtRDPPort.Text = "3389"
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

#Region "Form Loading"


    ''' <summary>
    ''' Order matters: ShouldRefresh is cleared first so earlier changes from EditGroup do not
    ''' count, and Init comes after RDPOptions and checks IsEdit before touching the profile list.
    ''' </summary>
    Private Sub frmGroupProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ShouldRefresh = False
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.None
        FillCommands()
        Me.RDPOptions()
        Init()
        Me.SettingsPane.PaneNodes(0).Expanded = True
        Me.SettingsPane.SelectedPaneNode = SettingsPane.PaneNodes(0)


    End Sub
#End Region

#Region "Connect Actions Menue"

    ''' <summary>
    ''' Fills cmbTag from PS.GetAllTags, skipping blank tags.
    ''' </summary>
    Private Sub FillTags()
        Dim Tags As New ArrayList
        cmbTag.Items.Clear()
        Tags = PS.GetAllTags
        Try
            For i = 0 To Tags.Count - 1
                If Tags(i) <> "" Then
                    cmbTag.Items.Add(Tags(i))
                End If
            Next
        Catch

        End Try


    End Sub
    ''' <summary>
    ''' The four fixed entries always come first, so item 0, used as the default in EditGroup, is
    ''' the viewer entry; command names from the Commands settings file follow in file order.
    ''' </summary>
    Private Sub FillActions()
        cmbConnectAction.Items.Clear()
        cmbConnectAction.Items.Add("VNC Viewer")
        cmbConnectAction.Items.Add("Terminal Services Client")
        cmbConnectAction.Items.Add("Telnet (Putty)")
        cmbConnectAction.Items.Add("SSH (Putty)")
        'Fill Commands
        Dim i As Integer

        Dim co As New clsXML.Settings("Commands", Module1.GetCommandsPath)
        Dim MyArray As Array = co.GetSectionNames

        If MyArray.Length > 0 Then
            For i = 0 To UBound(MyArray)

                If co.GetSettingStr(MyArray(i), "Name") <> "" Then
                    Dim MyMenuC As New Windows.Forms.MenuItem
                    cmbConnectAction.Items.Add(co.GetSettingStr(MyArray(i), "Name"))
                End If

            Next
        End If

    End Sub

#End Region

#Region "Scan Now!"

    ''' <summary>
    ''' Lists as scripts the subfolders of ScriptsRoot that contain a script.xml file, creating the
    ''' root folder first if needed. When there are none, or the folder cannot be read,
    ''' chkOnlineScript is unticked and disabled.
    ''' </summary>
    Private Sub FillScripts()
        cmbScripts.Items.Clear()
        Dim path As String = ScriptsRoot
        If Not System.IO.Directory.Exists(path) Then
            Try
                System.IO.Directory.CreateDirectory(path)
            Catch ex As Exception

            End Try

        End If
        Dim DSMR As System.IO.DirectoryInfo()
        Try
            Dim dr As New System.IO.DirectoryInfo(path)
            DSMR = dr.GetDirectories
        Catch ex As Exception
        End Try
        Try
            ' If GetDirectories failed, DSMR is Nothing and GetLength throws; the catch then
            ' disables the script option.
            If DSMR.GetLength(0) > 0 Then
                For I = 0 To UBound(DSMR)
                    Try
                        If System.IO.File.Exists(DSMR(I).FullName & "\" & "script.xml") Then
                            cmbScripts.Items.Add(DSMR(I).Name)
                        End If
                    Catch ex As Exception
                    End Try

                Next
                Me.cmbScripts.Sorted = True
            Else
                chkOnlineScript.Checked = False
                chkOnlineScript.Enabled = False
            End If
        Catch ex As Exception
            chkOnlineScript.Checked = False
            chkOnlineScript.Enabled = False
        End Try

    End Sub
#End Region

#Region "VNC Settings Menue"

    Private Sub tskFindViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub chkUseDSM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDSM.CheckedChanged

    End Sub
#End Region

#Region "Company Stuff"
    Dim WithEvents cInfo As frmCompanyInfo
    Private MyCompany As String
    Private Sub cmdNewCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewCompany.Click
        ' Each click creates a new window; the WithEvents field then tracks only the latest one
        ' for InfoClosed.
        cInfo = New frmCompanyInfo
        cInfo.Show()

    End Sub

    Private Sub cmdRefreshCompanies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshCompanies.Click
        FillCompanies()
    End Sub

    Private Sub cmdEditCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditCompany.Click
        If cmbCompany.Text <> "" Then
            cInfo = New frmCompanyInfo(cmbCompany.Text)
            cInfo.Show()
        End If

    End Sub

    ''' <summary>
    ''' After a company window closes, the list is refilled and the company recorded in MyCompany is
    ''' selected again, since FillCompanies clears the selection.
    ''' </summary>
    Private Sub InfoClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cInfo.Closed
        FillCompanies()
        SelectCompany(Me.MyCompany)

    End Sub

    Private Sub cmbCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompany.SelectedIndexChanged
        MyCompany = cmbCompany.Text
    End Sub
#End Region

#Region "TerminalServices Settings"

    ''' <summary>
    ''' Maps bar positions 0 to 4 to a resolution label and a square preview size of 30, 40, 50, 60
    ''' and 60; positions 3 and 4 share the same preview size.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Dim i As Integer
        i = Me.TrackBar1.Value
        Select Case Me.TrackBar1.Value
            Case 0
                Dim previewSize As New Size
                previewSize.Height = 30
                previewSize.Width = 30
                Me.MonitorPic.Size = previewSize
                Me.lblResolution.Text = "640x480"
            Case 1
                Me.lblResolution.Text = "800x600"
                Dim previewSize As New Size
                previewSize.Height = 40
                previewSize.Width = 40
                Me.MonitorPic.Size = previewSize
            Case 2
                Me.lblResolution.Text = "1024x768"
                Dim previewSize As New Size
                previewSize.Height = 50
                previewSize.Width = 50
                Me.MonitorPic.Size = previewSize
            Case 3
                Me.lblResolution.Text = "1280x1024"
                Dim previewSize As New Size
                previewSize.Height = 60
                previewSize.Width = 60
                Me.MonitorPic.Size = previewSize
            Case 4
                Me.lblResolution.Text = "Fit to Screen"
                Dim previewSize As New Size
                previewSize.Height = 60
                previewSize.Width = 60
                Me.MonitorPic.Size = previewSize
        End Select

    End Sub

    Private Sub TabControl2_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region
#Region "More Connect Actions Stuff"
    ''' <summary>
    ''' The group of install options is enabled only while the install choice is selected.
    ''' </summary>
    Private Sub r_PushVNC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles r_PushVNC.CheckedChanged
        If r_PushVNC.Checked Then
            GroupBox13.Enabled = True
        Else
            GroupBox13.Enabled = False
        End If

    End Sub
#End Region
#Region "Closing Form"
    ''' <summary>
    ''' Exposes ScanOnExit, which is set from chkScan on OK.
    ''' </summary>
    Public Property ShouldScanOnExit() As Object
        Get
            Return ScanOnExit
        End Get
        Set(ByVal value As Object)
            ScanOnExit = value
        End Set
    End Property

    Private Sub frmGroupProperties_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If ShouldRefresh Then
            RaiseEvent RefreshLists(_Icons, _NewGroup)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Marks the form so closing it raises RefreshLists.
    ''' </summary>
    Private Sub IPStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ShouldRefresh = True

    End Sub

    Private Sub IPEnd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ShouldRefresh = True

    End Sub

    Private Sub txtPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPort.TextChanged
        ShouldRefresh = True

    End Sub

    Private Sub chkWordFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWordFilter.CheckedChanged
        ShouldRefresh = True

    End Sub

    Private Sub txtWordFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWordFilter.TextChanged
        ShouldRefresh = True

    End Sub

    Private Sub txtExcludes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExcludes.TextChanged
        ShouldRefresh = True

    End Sub

    ''' <summary>
    ''' Also marks the group as new for RefreshLists, including when EditGroup fills the name.
    ''' </summary>
    Private Sub txtGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        ShouldRefresh = True
        _NewGroup = True
    End Sub

    Private Sub cmdViewerPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewerPath.Click
        Dim dlg As New OpenFileDialog
        dlg.FileName = "vncviewer"
        dlg.DefaultExt = ".exe"
        dlg.Filter = "Executables|*.exe"
        dlg.InitialDirectory = Application.StartupPath
        dlg.CheckFileExists = True
        dlg.ShowDialog()
        ' Only a path that exists on disk is copied into the box.
        If System.IO.File.Exists(dlg.FileName) Then
            Me.txtViewerPath.Text = dlg.FileName
        End If
    End Sub

    Private Sub chkNoBackgroundScans_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoBackgroundScans.CheckedChanged
        ' Ticking the box disables all of the separate background scan options.
        If Me.chkNoBackgroundScans.Checked Then
            Me.grpBgScans.Enabled = False
        Else
            Me.grpBgScans.Enabled = True
        End If
    End Sub

    Private Sub chkOfflineEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOfflineEmail.Click
        Try
            ' Refuses to stay ticked while PS has no mail server or sender address; sender is
            ' late-bound, so this works for any control with a Checked property.
            If sender.Checked = True Then
                If PS.SMTPServer = "" Or PS.FromAddress = "" Then
                    MsgBox("To you this feature, you will need to supply email settings in the main program preferences.")
                    sender.checked = False
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkOnlineEmail_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlineEmail.Click
        Try
            If sender.Checked = True Then
                If PS.SMTPServer = "" Or PS.FromAddress = "" Then
                    MsgBox("To you this feature, you will need to supply email settings in the main program preferences.")
                    sender.checked = False
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkUseStandardLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseStandardLogin.CheckedChanged
        ' The two login methods are mutually exclusive in the form: the password box is enabled
        ' only with the standard login, and the login name and password boxes only without it.
        If chkUseStandardLogin.Checked Then
            Me.txtVNCPassword.Enabled = True
            Me.txtmsLoginName.Enabled = False
            Me.txtmsLoginPassword.Enabled = False
        Else
            Me.txtVNCPassword.Enabled = False
            Me.txtmsLoginName.Enabled = True
            Me.txtmsLoginPassword.Enabled = True
        End If

    End Sub

    Private Sub chkScan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScan.CheckedChanged

    End Sub
End Class
