' Lets the user pick a deployment profile (a subfolder of PS.ProfilePath), a group and target
' computers, then pushes VNC to remote machines and records the outcome. The profile combo's
' SelectedIndexChanged handler sets MyProfile, so FillProfiles runs before anything reads it.
' DeployProfile hands one host to RemoteCommand. AddComputersToGroup walks lstSelected, and for
' each host UpdateComputer stores address, MAC, port, DSM and profile settings, logs the install,
' and calls CheckVersion to read the installed server's version over the remote registry and admin
' shares. Events from the deploy worker and the output window are relayed outward or back to the
' worker.
Imports NCI.Windows.Controls
Imports System.Windows.Forms.ListView
Imports System.Management
Imports System.Math
Imports System.IO
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Threading
Imports clsNetwork.clsStuff
Imports EldaRix.VNCScanSettings

Public Class frmDeployVNC
    Private ProfileRoot As String
    ''' <summary>
    ''' Target hosts from the caller. The constructors keep the caller's own list object, and
    ''' FillComputers copies its non-empty entries into lstSelected.
    ''' </summary>
    Dim gcomputers As New ArrayList
    ''' <summary>
    ''' Profile folder name read by UpdateComputer and Usesmslogon. The constructor sets it, but the
    ''' profile combo's SelectedIndexChanged handler overwrites it whenever a non-empty item is
    ''' selected.
    ''' </summary>
    Private MyProfile As String
    ''' <summary>
    ''' Group name that FillGroups matches to preselect an entry in cmbGroups.
    ''' </summary>
    Private MyGroup As String
    Private SettingsFile As clsXML.Settings
    ''' <summary>
    ''' Profile editor opened from Label1; when it closes, the profile list is rebuilt.
    ''' </summary>
    Private WithEvents ProfilesEditor As frmDeployEditor
    ''' <summary>
    ''' Output window. Its KillScript and ReturnText events go to DeployClass, and closing it closes
    ''' this form too.
    ''' </summary>
    Private WithEvents OutputWindow As frmOutput
    ''' <summary>
    ''' Deploy worker. Its StartWait, EndWait and StatusText events are re-raised by this form, and
    ''' its script text goes to OutputWindow.
    ''' </summary>
    Private WithEvents DeployClass As clsDeployVNC
    ''' <summary>
    ''' Group names for cmbGroups. The three-argument constructor leaves this empty, so the combo
    ''' then has no entries.
    ''' </summary>
    Dim AllGroups As ArrayList
    Public Event startWait()
    Public Event Endwait()
    Public Event StatusText(ByVal Text As String)

    ''' <summary>
    ''' Order matters here. FillProfiles selects a profile, and that fires the handler that sets
    ''' MyProfile and the driver checkbox state. Then groups and computers fill, and stored
    ''' credentials populate the logon boxes. Setting chkViewer.Checked raises CheckedChanged, which
    ''' writes the same value back to PS.DeployViewer.
    ''' </summary>
    Private Sub frmDeployVNC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillProfiles(PS.LastProfile)
        FillGroups()
        FillComputers()
        SetAlternateLogon()

        Try
            chkDeployVideoDriver.Checked = PS.DeployDriver
            chkNoIcons.Checked = PS.NoDeployIcons
        Catch ex As Exception

        End Try
        chkViewer.Checked = PS.DeployViewer

    End Sub

    ''' <summary>
    ''' Pushes the chosen profile to one host. The password is escaped for a command line, PushPath
    ''' may switch to the no-icons script, and RemoteCommand.DeployVNC gets the profile folder under
    ''' PS.ProfilePath as its source. An empty address sends nothing. The result is 0 in both cases,
    ''' because an Integer function that reaches End Function yields 0.
    ''' </summary>
    Public Function DeployProfile(ByVal RemoteAddress As String, ByVal Username As String, ByVal Password As String, ByVal Profile As String) As Integer

        Me.Enabled = False
        If Password <> "" Then
            Dim temp As String = Password
            ' Cmd-style caret escaping. "^" must be doubled first, or the carets added for "|",
            ' ">", "<" and "&" would be doubled again; "%" is doubled. Example: a|b^ becomes a^|b^^.
            temp = Replace(temp, "^", "^^")
            temp = Replace(temp, "|", "^|")
            temp = Replace(temp, ">", "^>")
            temp = Replace(temp, "<", "^<")
            temp = Replace(temp, "&", "^&")
            temp = Replace(temp, "%", "%%")
            Password = temp

        End If
        ' PushPath is shared state, so this switch persists for later calls. Repeating it changes
        ' nothing, because vnc7.noicons.cmd does not contain vnc7.cmd.
        If chkNoIcons.Checked = True Then
            PushPath = Replace(PushPath, "vnc7.cmd", "vnc7.noicons.cmd")
        End If
        If RemoteAddress <> "" Then
            Dim profilestring As String
            profilestring = Profile
            Dim source As String = PS.ProfilePath & "\" & profilestring
            Dim rc As New RemoteCommand
            rc.DeployVNC(PushPath, source, RemoteAddress, Username, Password)

            Return 0
        End If


    End Function

    ''' <summary>
    ''' Fills the domain, user and password boxes from stored credentials. The global PS values come
    ''' first, and the selected group's values are used only when the global user name is empty.
    ''' Each step swallows its own exceptions, so missing settings leave the boxes as they were.
    ''' </summary>
    Private Sub SetAlternateLogon()
        Try
            Dim NewUsername As String
            Dim NewPW As String
            NewUsername = ""
            NewPW = ""
            Try
                NewUsername = PS.WindowsUserName
                NewPW = PS.WindowsPassword
            Catch ex As Exception

            End Try
            If NewUsername = "" AndAlso SelectedGroup <> "" Then
                Try
                    NewUsername = GroupSettings.WindowsUserName(SelectedGroup)
                    NewPW = GroupSettings.WindowsPassword(SelectedGroup)
                Catch ex As Exception

                End Try

            End If
            If NewUsername <> "" Then
                Dim temp As String
                temp = NewUsername
                Dim DomainSplit() As String

                If InStr(temp, "\") Then
                    DomainSplit = Split(temp, "\")
                    Try
                        txtUserName.Text = DomainSplit(1)
                    Catch ex As Exception

                    End Try
                    Try
                        txtDomain.Text = DomainSplit(0)
                    Catch ex As Exception

                    End Try
                End If
                Try
                    ' Decrypt receives the stored password and the full, unsplit user name. This
                    ' runs even when no backslash was found.
                    txtpPassword.Text = Decrypt(NewPW, NewUsername)
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the profile combo from the profile folders, selecting Selected if present and
    ''' otherwise the first entry. Each SelectedIndex assignment raises
    ''' cmbProfiles_SelectedIndexChanged, which updates MyProfile. The push button ends up enabled
    ''' only when a non-empty item is selected.
    ''' </summary>
    Private Sub FillProfiles(ByVal Selected As String)


        cmbProfiles.Items.Clear()
        Dim AllProfiles As New ArrayList
        AllProfiles = GetProfiles()
        Dim i As Integer
        Try
            If AllProfiles.Count > 0 Then
                For i = 0 To AllProfiles.Count - 1
                    If AllProfiles(i) <> "" Then cmbProfiles.Items.Add(AllProfiles(i))
                Next
                Try
                    cmbProfiles.SelectedIndex = 0
                Catch ex As Exception

                End Try

                ' A match overrides the default index 0. List indices line up with combo indices
                ' because directory names are never empty, so the loop above skips nothing.
                For i = 0 To AllProfiles.Count - 1
                    If AllProfiles(i) = Selected And AllProfiles(i) <> "" Then cmbProfiles.SelectedIndex = i
                Next

            End If
        Catch ex As Exception

        End Try
        If cmbProfiles.Items.Count > 0 Then
            If cmbProfiles.SelectedItem <> "" Then
                cmdPush.Enabled = True
            Else
                cmdPush.Enabled = False

            End If
        Else

            cmdPush.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Returns the names of the immediate subfolders of PS.ProfilePath, one per profile, creating
    ''' the root first if it is missing. It also records the root in ProfileRoot. If creating the
    ''' folder fails, the user sees a message and an empty list comes back.
    ''' </summary>
    Private Function GetProfiles() As ArrayList

        Dim AllProfiles As New ArrayList
        ProfileRoot = PS.ProfilePath
        Try
            If Not System.IO.Directory.Exists(ProfileRoot) Then
                System.IO.Directory.CreateDirectory(ProfileRoot)
            End If
        Catch ex As Exception
            MsgBox("Failed to create the profiles directory.  The error was: " & ex.Message)
            Return AllProfiles
        End Try

        Dim d As New IO.DirectoryInfo(ProfileRoot)
        Dim i As Integer
        Dim foundprofiles() As IO.DirectoryInfo
        foundprofiles = d.GetDirectories


        ' With no subfolders UBound is -1, so the loop does not run and the list stays empty.
        For i = 0 To UBound(foundprofiles)
            AllProfiles.Add(foundprofiles(i).Name)
        Next


        Return AllProfiles

    End Function

    ''' <summary>
    ''' Every group is added, so combo indices match AllGroups indices and the entry equal to
    ''' MyGroup becomes selected. An item that throws is skipped on its own, without stopping the
    ''' rest.
    ''' </summary>
    Private Sub FillGroups()
        cmbGroups.Items.Clear()
        Dim i As Integer

        Try

            For i = 0 To AllGroups.Count - 1
                Try
                    cmbGroups.Items.Add(AllGroups(i))
                    If AllGroups(i) = MyGroup Then cmbGroups.SelectedIndex = i
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the caller's hosts into lstSelected, skipping empty entries. Entries are appended to
    ''' whatever the list already holds.
    ''' </summary>
    Private Sub FillComputers()

        If gcomputers.Count > 0 Then
            Dim x As Integer
            For x = 0 To gcomputers.Count - 1
                If gcomputers.Item(x) <> "" Then lstSelected.Items.Add(gcomputers.Item(x))
            Next
        End If
    End Sub



    ''' <summary>
    ''' The caller's computer list is kept by reference, since ArrayList is a reference type. This
    ''' overload leaves AllGroups empty. The push button's Click is wired by hand after
    ''' InitializeComponent creates it.
    ''' </summary>
    Public Sub New(ByVal Computers As ArrayList, ByVal Profile As String, ByVal Group As String)

        ' This call is required by the Windows Form Designer.
        gcomputers = Computers
        MyProfile = Profile
        MyGroup = Group

        AllGroups = New ArrayList
        InitializeComponent()
        AddHandler cmdPush.Click, AddressOf cmdPush_Click
    End Sub
    ''' <summary>
    ''' Same as the other constructor, except that the new empty list is replaced with the caller's
    ''' own Grps object.
    ''' </summary>
    Public Sub New(ByVal Computers As ArrayList, ByVal Profile As String, ByVal Group As String, ByVal Grps As ArrayList)

        ' This call is required by the Windows Form Designer.
        gcomputers = Computers
        MyProfile = Profile
        MyGroup = Group

        AllGroups = New ArrayList
        AllGroups = Grps
        InitializeComponent()
        AddHandler cmdPush.Click, AddressOf cmdPush_Click
    End Sub

    ''' <summary>
    ''' Records every host in lstSelected through UpdateComputer, then closes the form. An IP entry
    ''' is expanded into the host names GroupSettings returns for it, and each name is recorded
    ''' separately; any failure there skips that entry. The current thread's name is what reaches
    ''' the group argument of both calls. An empty list returns at once and leaves the form open.
    ''' </summary>
    Private Sub AddComputersToGroup()
        Dim SNMPThread As String = Thread.CurrentThread.Name
        If lstSelected.Items.Count < 1 Then Exit Sub
        Dim i As Integer
        Dim mchildren As New ArrayList
        For i = 0 To lstSelected.Items.Count - 1
            If clsGeneral.IsRealIP(lstSelected.Items(i)) Then
                Try
                    mchildren = GroupSettings.GetHostNamesFromIP(lstSelected.Items(i), SNMPThread)
                    Dim childName As String
                    For Each childName In mchildren
                        UpdateComputer(childName, SNMPThread, i)
                    Next
                Catch ex As Exception

                End Try

            Else
                UpdateComputer(lstSelected.Items(i), SNMPThread, i)
            End If

        Next
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes one host's client settings under Groupname: address and MAC, found-VNC flag, port,
    ''' scan name, DSM use, DSM plugin and last profile. It then logs the install and reads the
    ''' installed version. Row index i is used only to re-resolve the host name when mc is an
    ''' address, empty, or "...". Usesmslogon runs first and throws if the profile has no
    ''' machine.ini, before anything is stored.
    ''' </summary>
    Private Sub UpdateComputer(ByVal mc As String, ByVal Groupname As String, ByVal i As Integer)

        Dim prf As String = MyProfile
        Dim profileline As String
        Dim source As String = PS.ProfilePath & "\" & prf
        Dim mslogon As Boolean = Usesmslogon()
        Dim nm As New clsNetwork.clsStuff
        Dim sc As New ClientSettings
        If clsGeneral.IsRealIP(mc) Or mc = "" Or mc = "..." Then
            mc = Selrolio.CoolStuff.ResolveToHostName(lstSelected.Items(i))
        End If
        ' A stored IPv4 address is kept and only its MAC is refreshed. Otherwise DNS is queried
        ' and the first InterNetwork (IPv4) address is used, skipping IPv6. If DNS fails, no
        ' address or MAC is written.
        Dim IP As String = sc.IPAddress(mc, Groupname)
        If clsGeneral.IsRealIP(IP) Then
            Try
                Dim mymac As Object = GetMac(IP)
                sc.IPAddress(mc, Groupname) = IP
                sc.Mac(mc, Groupname) = mymac
            Catch ex As Exception

            End Try

        Else
            Try
                For Each addr As System.Net.IPAddress In System.Net.Dns.GetHostAddresses(mc)
                    If addr.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then IP = addr.ToString() : Exit For
                Next
                Dim mymac As Object = GetMac(IP)
                sc.IPAddress(mc, Groupname) = IP
                sc.Mac(mc, Groupname) = mymac
            Catch ex As Exception

            End Try

        End If
        sc.FoundVNC(mc, Groupname) = True
        Dim PortNumber As String = SettingsFile.GetSettingStr("Settings", "PortNumber", "")
        sc.PortNum(mc, Groupname) = PortNumber
        ' An empty configured port falls back to the default VNC port 5900.
        If sc.PortNum(mc, Groupname) = "" Then
            sc.PortNum(mc, Groupname) = "5900"

        End If

        sc.ScanName(mc, Groupname) = cmbGroups.Text
        sc.UseDSM(mc, Groupname) = UsesDSM()

        sc.DSMPlugin(mc, Groupname) = SettingsFile.GetSettingStr("Settings", "DSMPlugin", "")

        sc.LastDeployedProfile(mc, Groupname) = MyProfile


        ' Example log body: "Profile: Office", "Pushed by: ADMINPC", "DSM: True", "MSLogin:
        ' False". The lines are joined with CRLF and there is no trailing newline.
        profileline = "Profile: " & MyProfile & vbCrLf

        profileline = profileline & "Pushed by: " & Environment.MachineName & vbCrLf
        profileline = profileline & "DSM: " & UsesDSM() & vbCrLf
        profileline = profileline & "MSLogin: " & mslogon

        AddMaintLog(mc, "VNC Installed", profileline)

        ' The host name is passed as both address and name, so the version is read from and stored
        ' under the same key.
        CheckVersion(mc, mc, Groupname)
    End Sub

    ''' <summary>
    ''' Finds the VNC server executable on a remote host and stores its product name and version,
    ''' brand and path. Service ImagePath values under HKLM are tried in a fixed order, then known
    ''' folders through the c$ admin share; the first non-empty hit wins. If the remote registry
    ''' cannot be opened, the method ends silently. Nothing is stored when no version can be read.
    ''' </summary>
    Private Sub CheckVersion(ByVal Address As String, ByVal HostName As String, ByVal Mygroup As String)
        Try
            Dim remoteaddress As String = Address
            Dim sServer As String
            If remoteaddress = "" Then Exit Sub

            sServer = remoteaddress

            Dim RegKey As Microsoft.Win32.RegistryKey
            Dim myRegKey As Microsoft.Win32.RegistryKey
            Dim path As String
            Dim myVersion As String
            Try
                myRegKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, sServer)
            Catch ex As Exception
                Dim errstr As String = ex.ToString
                Exit Sub
            End Try

            Try
                ' OpenSubKey returns Nothing for a missing key, so GetValue throws and path
                ' stays Nothing, which equals "" in VB, so the next service name is tried.
                RegKey = myRegKey.OpenSubKey("SYSTEM\CurrentControlSet\Services\WinVNC")
                path = RegKey.GetValue("ImagePath")
                RegKey.Close()
            Catch ex As Exception
                Dim errstr As String = ex.ToString
            End Try
            If path = "" Then
                Try
                    RegKey = myRegKey.OpenSubKey("SYSTEM\CurrentControlSet\Services\tvnserver")
                    path = RegKey.GetValue("ImagePath")
                    RegKey.Close()
                Catch ex As Exception
                    Dim errstr As String = ex.ToString
                End Try
            End If


            If path = "" Then
                Try
                    RegKey = myRegKey.OpenSubKey("SYSTEM\CurrentControlSet\Services\WinVNC4")
                    path = RegKey.GetValue("ImagePath")
                    RegKey.Close()
                Catch ex As Exception
                End Try
            End If
            If path = "" Then
                Try
                    RegKey = myRegKey.OpenSubKey("SYSTEM\CurrentControlSet\Services\winvnc.exe")
                    path = RegKey.GetValue("ImagePath")
                    RegKey.Close()
                Catch ex As Exception
                End Try
            End If

            If path = "" Then
                Try
                    RegKey = myRegKey.OpenSubKey("SYSTEM\CurrentControlSet\Services\uvnc_service")
                    path = RegKey.GetValue("ImagePath")
                    RegKey.Close()
                Catch ex As Exception
                End Try
            End If
            ' The remote base key is closed only after all five service names are tried, because
            ' each lookup reuses it.
            myRegKey.Close()

            If path = "" Then
                Try
                    If File.Exists("\\" & sServer & "\c$\program files\orl\vnc\winvnc.exe") Then
                        path = "\\" & sServer & "\c$\program files\orl\vnc\winvnc.exe"

                    End If
                Catch ex As Exception

                End Try
            End If
            If path = "" Then
                Try
                    If File.Exists("\\" & sServer & "\c$\program files\ultravnc\winvnc.exe") Then
                        path = "\\" & sServer & "\c$\program files\ultravnc\winvnc.exe"

                    End If
                Catch ex As Exception

                End Try
            End If

            If path = "" Then
                Try
                    If File.Exists("\\" & sServer & "\c$\program files (x86)\ultravnc\winvnc.exe") Then
                        path = "\\" & sServer & "\c$\program files (x86)\ultravnc\winvnc.exe"

                    End If
                Catch ex As Exception

                End Try
            End If

            If path = "" Then
                Try
                    If File.Exists("\\" & sServer & "\c$\program files\tightvnc\tvnserver.exe") Then
                        path = "\\" & sServer & "\c$\program files\tightvnc\tvnserver.exe"

                    End If
                Catch ex As Exception

                End Try
            End If

            If path = "" Then
                Try
                    If File.Exists("\\" & sServer & "\c$\program files (x86)\tightvnc\tvnserver.exe") Then
                        path = "\\" & sServer & "\c$\program files (x86)\tightvnc\tvnserver.exe"

                    End If
                Catch ex As Exception

                End Try
            End If

            ' ImagePath is turned into a UNC path. For example, "C:\Program Files\App\winvnc.exe"
            ' -service loses the switch and quotes, and drive letter C is taken. Every "C:" is
            ' then removed, giving \\host\C$\Program Files\App\winvnc.exe. Paths already starting
            ' with \\ are left as they are.
            If path <> "" Then
                path = Replace(path, " -service", "")
                path = Replace(path, """", "")
                path = Trim(path)
                Dim DriveLetter As String
                If Strings.Left(path, 2) <> "\\" Then
                    DriveLetter = Strings.Left(path, 1)
                    path = Replace(path, Strings.Left(path, 2), "")
                    path = "\\" & sServer & "\" & DriveLetter & "$" & path
                End If

                If File.Exists(path) = True Then

                    Dim vnci As FileVersionInfo
                    Try
                        vnci = FileVersionInfo.GetVersionInfo(path)
                    Catch vinfoex As Exception
                        DW("Could not get file info: " & vinfoex.Message)
                        Exit Sub
                    End Try

                    myVersion = vnci.ProductName & " " & vnci.ProductVersion
                Else
                    path = "\\" & sServer & "\c$\Program Files\orl\vnc\winvnc.exe"
                    If File.Exists(path) Then
                        Dim vnci As FileVersionInfo
                        Try
                            vnci = FileVersionInfo.GetVersionInfo(path)
                        Catch vinfoex As Exception

                            Exit Sub
                        End Try

                        myVersion = vnci.ProductName & " " & vnci.ProductVersion
                    Else
                        path = "\\" & sServer & "\c$\program files\realvnc\vnc4\winvnc4.exe"

                        If File.Exists(path) Then
                            Dim vnci As FileVersionInfo
                            Try
                                vnci = FileVersionInfo.GetVersionInfo(path)
                            Catch vinfoex As Exception

                                Exit Sub
                            End Try
                            myVersion = vnci.ProductName & " " & vnci.ProductVersion

                        End If

                    End If

                End If

            Else
                Exit Sub

            End If

            If myVersion <> "" Then


                Dim changes As New ClientSettings
                changes.VNCVersion(HostName, Mygroup) = myVersion
                Try

                    ' The checks run in order and each can overwrite the last. So text containing
                    ' both "ultra" and "vnc server" ends as realvnc4, and text matching none
                    ' leaves the brand unchanged.
                    If InStr(LCase(myVersion), "ultra") Then changes.VNCBrand(HostName, Mygroup) = "ultra"

                    If InStr(LCase(myVersion), "tight") Then changes.VNCBrand(HostName, Mygroup) = "tight128"

                    If InStr(LCase(myVersion), "vnc server") Then changes.VNCBrand(HostName, Mygroup) = "realvnc4"
                Catch ex As Exception

                End Try

                ' ServerPath receives the path the version was actually read from, which may be a
                ' fallback folder rather than the ImagePath.
                changes.ServerPath(HostName, Mygroup) = path
                changes = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reads the UseDSMPlugin setting as text and converts it implicitly to Boolean. "True" gives
    ''' True; text that cannot convert throws inside the Try and leaves the default False.
    ''' </summary>
    Private Function UsesDSM() As Boolean
        Dim mymachine As Boolean
        Try
            mymachine = SettingsFile.GetSettingStr("Settings", "UseDSMPlugin", "False")
        Catch ex As Exception

        End Try
        Return mymachine
    End Function

    ''' <summary>
    ''' Gets if the deployment has the MSLogon turned on..
    ''' </summary>
    ''' <returns>Boolean-True if this uses alternate authentication</returns>
    ''' <remarks></remarks>
    Private Function Usesmslogon() As Boolean
        Dim sr As StreamReader
        Dim scrString As String
        Dim prf As String = MyProfile
        Dim source As String = PS.ProfilePath & "\" & prf
        ' Reads the profile's whole machine.ini. The file must exist: StreamReader throws
        ' otherwise, and nothing here catches it.
        sr = New StreamReader(source & "\machine.ini")
        scrString = sr.ReadToEnd()
        sr.Close()

        ' The match is on exact text, spacing and case included. "MSLogonRequired = REG_DWORD
        ' 0x00000001" counts, while "MSLogonRequired=REG_DWORD 0x00000001" does not.
        If InStr(scrString, "MSLogonRequired = REG_DWORD 0x00000001") Then

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens a profile editor with an empty name. When it closes, the profile list is rebuilt with
    ''' the editor's MyProfileName selected.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        ProfilesEditor = New frmDeployEditor("")
        AddHandler ProfilesEditor.FormClosed, AddressOf ProfilesEditor_FormClosed
        ProfilesEditor.Show()
    End Sub

    Private Sub ProfilesEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        FillProfiles(CType(sender, frmDeployEditor).MyProfileName)
    End Sub

    ''' <summary>
    ''' Keeps MyProfile in step with the combo. The video driver option is enabled only when the
    ''' first line of the profile's flavor.txt contains "ultra"; otherwise it is disabled and
    ''' cleared.
    ''' </summary>
    Private Sub cmbProfiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProfiles.SelectedIndexChanged
        If cmbProfiles.Items.Count > 0 Then
            If cmbProfiles.SelectedItem <> "" Then
                cmdPush.Enabled = True
                MyProfile = cmbProfiles.SelectedItem
                If InStr(LCase(FlavorOfSelected), "ultra") Then
                    chkDeployVideoDriver.Enabled = True
                    chkNoIcons.Enabled = True
                Else
                    chkDeployVideoDriver.Enabled = False
                    chkDeployVideoDriver.Checked = False
                End If
            Else
                cmdPush.Enabled = False

            End If
        Else

            cmdPush.Enabled = False

        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns the first line of flavor.txt in the selected profile folder. If reading fails the
    ''' function returns Nothing, which LCase turns into an empty string, so callers see no flavor.
    ''' </summary>
    Private Function FlavorOfSelected() As String

        Try
            Dim profileName As String = cmbProfiles.SelectedItem
            Dim fname As String = PS.ProfilePath & "\" & profileName & "\flavor.txt"
            Dim strline As String
            Dim tr As New StreamReader(fname)
            strline = tr.ReadLine()
            tr.Close()

            Return strline
        Catch ex As Exception

        End Try
    End Function

    Private Sub DeployClass_EndWait() Handles DeployClass.EndWait
        RaiseEvent Endwait()
    End Sub

    Private Sub DeployClass_Finished(ByVal Profile As String) Handles DeployClass.Finished
    End Sub


    ''' <summary>
    ''' The Try absorbs the exception raised when OutputWindow holds no form.
    ''' </summary>
    Private Sub DeployClass_ScriptText(ByVal text As String) Handles DeployClass.ScriptText
        Try
            OutputWindow.AddLine(text & vbCrLf)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub OutputWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles OutputWindow.FormClosed
        Me.Close()
    End Sub


    ''' <summary>
    ''' Lets the output window stop the running deploy script.
    ''' </summary>
    Private Sub OutputWindow_KillScript() Handles OutputWindow.KillScript
        DeployClass.KillScript()
    End Sub


    ''' <summary>
    ''' Each character the output window returns is sent on to the running script.
    ''' </summary>
    Private Sub OutputWindow_ReturnText(ByVal text As Char) Handles OutputWindow.ReturnText
        DeployClass.SendText(text)
    End Sub

    Private Sub DeployClass_StartWait() Handles DeployClass.StartWait
        RaiseEvent startWait()
    End Sub

    Private Sub chkViewer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkViewer.CheckedChanged
        PS.DeployViewer = chkViewer.Checked
    End Sub

    Private Sub cmdAddComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddComputer.Click
        If txtAddComputer.Text <> "" Then lstSelected.Items.Add(txtAddComputer.Text)
    End Sub

    ''' <summary>
    ''' Selected items are copied into a new list first. Removing from Items while enumerating
    ''' SelectedItems would change the collection being enumerated.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim o As Object
        Try
            For Each o In New ArrayList(lstSelected.SelectedItems)
                lstSelected.Items.Remove(o)
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Status text from the worker is passed on unchanged to the owner of this form.
    ''' </summary>
    Private Sub DeployClass_StatusText(ByVal text As String) Handles DeployClass.StatusText
        RaiseEvent StatusText(text)
    End Sub
End Class
