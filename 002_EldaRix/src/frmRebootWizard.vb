''' <summary>
''' Reboots, shuts down or schedules a restart for a list of remote computers, with the choices made
''' across wizard pages. The finish handler stores the credentials and can raise PingComputer for
''' each name. It then locks the wizard and starts RebootComputers on a new thread. That thread
''' touches controls only through the Invoke-based helpers and closes the form when its loop ends.
''' For a safe-mode restart, the remote boot configuration is changed first: either boot.ini over
''' the C$ share plus Safeboot\Network registry keys, or bcdedit run through the script engine.
''' Restarts themselves are shutdown or AT command lines run with Shell.
''' </summary>
Public Class frmRebootWizard
    ''' <summary>
    ''' The constructor replaces this list with the caller's ArrayList, so both share one list
    ''' object. Empty entries are skipped wherever it is read.
    ''' </summary>
    Private Computers As New ArrayList
    ''' <summary>
    ''' Set only when alternate credentials are checked at finish; otherwise it stays Nothing and is
    ''' passed to AuthUser as it is.
    ''' </summary>
    Private UserName As String
    ''' <summary>
    ''' RebootComputers reads the password from txtWinPassword through ControlText rather than from
    ''' this field.
    ''' </summary>
    Private Password As String
    ''' <summary>
    ''' Replaced on each PinglaComputer call, so it refers to the most recently opened ping window.
    ''' </summary>
    Private WithEvents PingWindow As frmPing
    ''' <summary>
    ''' Raised once per non-empty name when ping is checked at finish, with the name given as both
    ''' address and host name.
    ''' </summary>
    Public Event PingComputer(ByVal Address As String, ByVal HostName As String, ByVal GroupName As String)
    Public Sub New(ByVal ComputerList As ArrayList)
        InitializeComponent()
        Computers = ComputerList

        FillComputers()
    End Sub
    ''' <summary>
    ''' Adds each non-empty name as an item with image 0; a Nothing entry also compares equal to ""
    ''' and is skipped. For {"PC1","","PC2"} two items appear. Exceptions are swallowed, so items
    ''' added before a failure stay.
    ''' </summary>
    Private Sub FillComputers()
        Try
            For i As Integer = 0 To Computers.Count - 1
                If Computers(i) <> "" Then
                    Dim li As New ListViewItem
                    li.Text = Computers(i)
                    li.ImageIndex = 0
                    Me.lstComputers.Items.Add(li)
                End If
            Next
        Catch ex As Exception

        End Try
        ' An empty list view is the only case handled here; the user is told and Close is called
        ' from within construction.
        If Me.lstComputers.Items.Count = 0 Then
            MsgBox("Can't reboot without any computers!")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Has no Handles clause; the handler wired to the checkbox is
    ''' chkDisplayMessage_CheckedChanged_1.
    ''' </summary>
    Private Sub chkDisplayMessage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub WizardPage4_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WizardPage4.FinishButtonClick
        If Me.chkUseAlternate.Checked = True Then
            If Me.txtDomain.Text <> "" Then
                UserName = Me.txtDomain.Text & "\" & Me.txtWinUserName.Text
            Else
                UserName = Me.txtWinUserName.Text
            End If
            Password = Me.txtWinPassword.Text
        End If
        For i As Integer = 0 To Computers.Count - 1
            ' The ping check is repeated for each item, so either every non-empty name raises the
            ' event or none does.
            If Me.chkPing.Checked = True Then
                If Computers(i) <> "" Then
                    RaiseEvent PingComputer(Computers(i), Computers(i), Module1.SelectedGroup)
                End If
            End If
        Next
        ' The cursor and disabled Finish button are not restored, because the worker closes the
        ' form when it finishes.
        Me.Cursor = Cursors.WaitCursor
        Me.Wizard1.Cursor = Cursors.WaitCursor
        Me.Wizard1.FinishButtonEnabled = False
        Me.WizardPage4.BackButtonEnabled = CType(1, ActiproSoftware.Wizard.WizardButtonEnabledDefault)
        ' From here on, control access must go through Invoke, because RebootComputers runs off
        ' the UI thread.
        Dim myThread As New Threading.Thread(AddressOf RebootComputers)
        myThread.Start()
    End Sub
    Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each non-empty name goes through ping, authentication and exactly one action. intCounter
    ''' counts immediate actions attempted and NumFailures counts computers skipped after a failed
    ''' ping; neither value leaves the method.
    ''' </summary>
    Private Sub RebootComputers()
        Dim intCounter As Integer = 0
        Dim NumFailures As Integer = 0
        Try
            ' The maximum is Count while values run from 0 to Count-1, each set before its
            ' computer is handled; for 3 computers the bar shows 0, 1 and 2 of 3.
            SetProgressMaximum(Computers.Count)
            For i As Integer = 0 To Computers.Count - 1
                Try
                    SetProgressValue(i)
                Catch ex As Exception

                End Try
                Try
                    If Computers(i) <> "" Then
                        Dim pingok As Boolean = False
                        ' On a failed ping the user decides. No skips the computer and counts a
                        ' failure; Yes carries on as if the ping had worked. The worker-thread
                        ' MsgBox holds the loop until it is answered.
                        If sPing(Computers(i)) = False Then
                            If MsgBox("I could not ping " & Computers(i) & ".  Would you still like to attempt to reboot?", MsgBoxStyle.YesNo, "Failed to ping " & Computers(i)) = MsgBoxResult.No Then
                                NumFailures += 1
                                pingok = False
                            Else
                                pingok = True
                            End If
                        Else
                            pingok = True
                        End If

                        If pingok = True Then
                            Dim authok As Boolean
                            Try
                                ' authok is logged but not checked; the chosen action runs
                                ' whatever AuthUser returned or threw.
                                DW("Authenticating against " & Computers(i) & " as " & UserName)
                                authok = AuthUser(UserName, ControlText(Me.txtWinPassword), Computers(i))
                                DW("Authenticating against " & Computers(i) & ": " & authok.ToString)
                            Catch ex As Exception

                            End Try

                            ' The schedule checkbox takes priority. Otherwise the first checked
                            ' box among normal, safe mode and shutdown picks the action, and with
                            ' none checked this computer gets no action.
                            If Me.chkSchedule.Checked = False Then
                                If Me.chkNormalMode.Checked = True Then
                                    Dim bRes As Boolean
                                    Try
                                        ' Undoes any safe-mode boot setting before restarting. Its
                                        ' result is overwritten by the RebootComputer result and
                                        ' does not stop the restart.
                                        bRes = SetNormalReboot(Computers(i))
                                    Catch ex As Exception

                                    End Try
                                    Try

                                        ' Type 1 makes RebootComputer add -r (restart); any other
                                        ' type adds -s (shut down).
                                        bRes = RebootComputer(Computers(i), 1)
                                        If Me.chkPing.Checked = True Then
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    intCounter += 1
                                ElseIf Me.chkSafeMode.Checked = True Then
                                    Dim bRes As Boolean
                                    Try
                                        ' bRes is False when SetSafemode returns False or throws,
                                        ' and that gates the restart below.
                                        bRes = SetSafemode(Computers(i))
                                        If Me.chkPing.Checked = True Then
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' A computer whose safe mode could not be set is not restarted.
                                        If bRes Then bRes = RebootComputer(Computers(i), 1)
                                        If Me.chkPing.Checked = True Then
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    intCounter += 1
                                ElseIf Me.chkShutDown.Checked = True Then
                                    Dim bRes As Boolean
                                    Try
                                        ' A plain shutdown, with no change to the boot
                                        ' configuration.
                                        bRes = RebootComputer(Computers(i), 2)
                                    Catch ex As Exception
                                        If Me.chkPing.Checked = True Then
                                        End If
                                    End Try
                                    intCounter += 1
                                End If
                            Else
                                'shedjuhl!
                                Dim _time As String = ControlText(txthr) & ":" & ControlText(txtMin)
                                ' The time is built as hour:minute from the combo boxes, so 7 and
                                ' 5 give "7:5". Only the shutdown checkbox schedules type 2;
                                ' normal and safe-mode choices both schedule a plain restart
                                ' without boot changes.
                                If Me.chkShutDown.Checked = True Then
                                    ScheduleReboot(Computers(i), 2, _time)
                                Else
                                    ScheduleReboot(Computers(i), 1, _time)
                                End If

                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try

            Next
        Catch eet As Exception

        End Try
        Try
            ' Close must run on the UI thread; the worker marshals it through Invoke.
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(AddressOf Me.Close))
            Else
                Me.Close()
            End If
        Catch ex As Exception
            ' The wizard was closed while the reboots ran.
        End Try


    End Sub
    ''' <summary>
    ''' Delegates that let the helpers below re-call themselves on the UI thread.
    ''' </summary>
    Private Delegate Sub IntSetter(ByVal Value As Integer)
    Private Delegate Function TextGetter(ByVal c As Control) As String
    ''' <summary>
    ''' When called off the UI thread, it re-invokes itself there; Invoke blocks the worker until
    ''' the bar is updated.
    ''' </summary>
    Private Sub SetProgressMaximum(ByVal Value As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New IntSetter(AddressOf SetProgressMaximum), Value)
        Else
            Me.ProgressBar1.Minimum = 0
            Me.ProgressBar1.Maximum = Value
        End If
    End Sub
    Private Sub SetProgressValue(ByVal Value As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New IntSetter(AddressOf SetProgressValue), Value)
        Else
            Me.ProgressBar1.Value = Value
        End If
    End Sub
    ''' <summary>
    ''' Reads Text on the control's own thread. The marshalled call runs this same function again,
    ''' where InvokeRequired is False, and its result comes back as an Object converted with CStr.
    ''' </summary>
    Private Function ControlText(ByVal c As Control) As String
        If c.InvokeRequired Then
            Return CStr(c.Invoke(New TextGetter(AddressOf ControlText), c))
        End If
        Return c.Text
    End Function
    ''' <summary>
    ''' Opens a modeless ping window using the name as both address and host name, with the current
    ''' group.
    ''' </summary>
    Private Sub PinglaComputer(ByVal ComputerName As String)
        Me.PingWindow = New frmPing(ComputerName, ComputerName, Module1.SelectedGroup)
        Me.PingWindow.Show()
    End Sub
    Private Function SetNormalReboot(ByVal Computer As String) As Boolean
        Try

            ' A boot.ini on the remote C$ share is edited; without one (Vista and later) the
            ' safeboot entry is deleted with bcdedit through the script engine and False is
            ' returned; True once boot.ini and the registry are reset.
            Dim sTargetBootIni As String = "\\" & Computer & "\c$\boot.ini"
            If IO.File.Exists(sTargetBootIni) = True Then
                Dim bootFile As New IO.FileInfo(sTargetBootIni)
                Try
                    ' boot.ini must lose its read-only attribute before it can be rewritten; if
                    ' that fails, nothing is changed and False is returned.
                    bootFile.Attributes = bootFile.Attributes And (Not IO.FileAttributes.ReadOnly)
                Catch exb As Exception
                    Return False
                End Try
                Try
                    ' The [boot loader] default value is the key of the boot entry in [operating
                    ' systems], and that key's value is the line that carries the switches.
                    Dim defaultEntry As String = ini.GetFromINI("default", "boot loader", "", sTargetBootIni)
                    Dim osLine As String = ini.GetFromINI(defaultEntry, "operating systems", "", sTargetBootIni)
                    If InStr(LCase(osLine), "/safeboot:network") <> 0 Then

                        ' Removes every " /safeboot:network" whatever its case, but only the form
                        ' with a leading space. For example, "Windows" /fastdetect
                        ' /safeboot:network becomes "Windows" /fastdetect.
                        osLine = Replace(osLine, " /safeboot:network", "", 1, -1, CompareMethod.Text)
                        ini.AddToINI("operating systems", defaultEntry, osLine, sTargetBootIni)
                    End If
                Catch ex As Exception
                    Return False
                End Try
                Try


                    ' DeleteSubKey without a second argument throws when the key is missing. In
                    ' that case later deletes are skipped and False is returned, even though
                    ' boot.ini was already rewritten.
                    Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Computer)
                    reg.DeleteSubKey("System\CurrentControlSet\Control\Safeboot\Network\WinVNC")
                    reg.DeleteSubKey("System\CurrentControlSet\Control\Safeboot\Network\WinVNC4")
                    reg.Flush()
                    reg.Close()
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Else
                ' Shell waits for the hidden script engine, which is given the target as \\name
                ' followed by the bcdedit command; its exit status is not read.
                Shell("""" & Application.StartupPath & "\" & PS.ScriptEngine & """ \\" & Computer & " bcdedit /deletevalue safeboot", AppWinStyle.Hide, True)
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Prepares a computer to boot into safe mode with networking. With boot.ini present, it keeps
    ''' a boot.vnc backup, appends the safeboot switch to the default entry and adds
    ''' Safeboot\Network keys; otherwise it runs bcdedit remotely. Every failure shows a message box
    ''' and returns False.
    ''' </summary>
    Private Function SetSafemode(ByVal Computer As String) As Boolean
        Dim sTargetBootExe As String
        Try
            Dim sTargetBootIni As String = "\\" & Computer & "\c$\boot.ini"
            If IO.File.Exists(sTargetBootIni) = True Then
                If IO.File.Exists(sTargetBootIni) = True Then
                    Dim bootFile As New IO.FileInfo(sTargetBootIni)
                    Try
                        'I copy a backup of boot.ini, just in case!
                        IO.File.Delete("\\" & Computer & "\c$\boot.vnc")
                    Catch er As Exception

                    End Try
                    Try

                        bootFile.Attributes = bootFile.Attributes And (Not IO.FileAttributes.ReadOnly)
                        ' The read-only attribute is cleared first, and the copy overwrites any
                        ' existing boot.vnc.
                        bootFile.CopyTo("\\" & Computer & "\c$\boot.vnc", True)
                    Catch ext As Exception
                        MsgBox("Error setting safe mode: " & ext.Message & vbCrLf & vbCrLf & "You may be able to succeed if you copy " & Application.StartupPath & "\safeboot.exe to the remote computer and execute it manually throught a VNC session." & vbCrLf & vbCrLf & "Likely cause for this error message: Either there is a firewall blocking Windows SMB traffic or you need to put an Administrator username and password valid on the remote computer into the computer or group properties.")
                        Return False
                    End Try
                    Try
                        ' The switch is appended only when it is absent, so repeat runs don't
                        ' stack it: "Windows" /fastdetect becomes "Windows" /fastdetect
                        ' /safeboot:network.
                        Dim myDrive As New vncscan.clsIni(sTargetBootIni, False)
                        Dim defaultEntry As String = myDrive.getValue("default", "boot loader")
                        Dim osLine As String = myDrive.getValue(defaultEntry, "operating systems")
                        If InStr(LCase(osLine), "/safeboot:network") = 0 Then
                            osLine = osLine & " /safeboot:network"
                        End If
                        ' The value is written back and the file saved even when the line was
                        ' unchanged.
                        myDrive.ChangeValue(defaultEntry, "operating systems", osLine)
                        myDrive.Save(sTargetBootIni)
                    Catch ext As Exception
                        MsgBox("Error setting safe mode: " & ext.Message & vbCrLf & vbCrLf & "You may be able to succeed if you copy " & Application.StartupPath & "\safeboot.exe to the remote computer and execute it manually throught a VNC session." & vbCrLf & vbCrLf & "Likely cause for this error message: Either there is a firewall blocking Windows SMB traffic or you need to put an Administrator username and password valid on the remote computer into the computer or group properties.")
                        Return False
                    End Try
                    Try


                        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Computer)
                        Dim subKey As Microsoft.Win32.RegistryKey
                        ' CreateSubKey opens a key that already exists, so repeat runs succeed;
                        ' keys under Safeboot\Network name services that Windows loads in safe
                        ' mode with networking.
                        reg.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\winvnc").Close()
                        reg.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\uvnc_service").Close()
                        reg.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\WinVNC").Close()
                        reg.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\WinVNC4").Close()
                        reg.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\rexesvr").Close()
                        subKey = reg.CreateSubKey("System\CurrentControlSet\Control\Safeboot\Network\winvnc.exe")
                        subKey.Flush()
                        subKey.Close()
                        reg.Close()
                    Catch ext As Exception
                        MsgBox("Error setting safe mode: " & ext.Message & vbCrLf & vbCrLf & "You may be able to succeed if you copy " & Application.StartupPath & "\safeboot.exe to the remote computer and execute it manually throught a VNC session." & vbCrLf & vbCrLf & "Likely cause for this error message: Either there is a firewall blocking Windows SMB traffic or you need to put an Administrator username and password valid on the remote computer into the computer or group properties." & vbCrLf & vbCrLf & ext.Message)
                        Return False
                    End Try
                    Return True
                Else
                    MsgBox("Error copying safeboot.exe to " & sTargetBootExe & "\safeboot.exe" & vbCrLf & vbCrLf & "You may be able to succeed if you copy " & Application.StartupPath & "\safeboot.exe to the remote computer and execute it manually throught a VNC session." & vbCrLf & vbCrLf & "Likely cause for this error message: Either there is a firewall blocking Windows SMB traffic or you need to put an Administrator username and password valid on the remote computer into the computer or group properties.")
                    Return False
                End If
            Else
                ' The bcdedit path does not check the result of Shell and falls through to return
                ' True.
                Dim cmd As String = "bcdedit /set safeboot network"
                Dim args As String = """" & Application.StartupPath & "\" & PS.ScriptEngine & """ \\" & Computer
                Shell(args & " " & cmd, AppWinStyle.Hide, True)
            End If
        Catch ext As Exception
            MsgBox("Error setting safe mode." & vbCrLf & vbCrLf & "You may be able to succeed if you copy " & Application.StartupPath & "\safeboot.exe to the remote computer and execute it manually throught a VNC session." & vbCrLf & vbCrLf & "Likely cause for this error message: Either there is a firewall blocking Windows SMB traffic or you need to put an Administrator username and password valid on the remote computer into the computer or group properties.")
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Builds a shutdown command line. For message "Bye", 30 seconds, PC1, force and type 1 it
    ''' gives: shutdown -c "Bye" -t 30 -m \\PC1 -f -r. Without the message option a 2-second delay
    ''' is used. It returns True whenever it completes, whatever shutdown reports.
    ''' </summary>
    Private Function RebootComputer(ByVal ComputerName As String, ByVal Type As Integer) As Boolean
        Dim arguments As String = "shutdown"
        If Me.chkDisplayMessage.Checked = True Then
            If ControlText(Me.txtMessage) <> "" Then
                ' Double quotes are stripped so the message can't end the quoted -c argument
                ' early. A checked option with empty text adds neither -c nor -t.
                arguments += " -c """ & Replace(ControlText(Me.txtMessage), """", "") & """ -t " & Me.txtSeconds.Value
            End If
        Else
            arguments += " -t 2"
        End If
        arguments += (" -m \\" & ComputerName)
        If Me.chkForce.Checked = True Then
            arguments += " -f"
        End If
        If Type = 1 Then
            arguments += " -r"
        Else
            arguments += " -s"
        End If
        Try
            Shell(arguments, AppWinStyle.NormalFocus, True)
        Catch exx As Exception

        End Try
        Return True
    End Function
    ''' <summary>
    ''' Same switches as RebootComputer, prefixed by AT, the computer and the time, and with no -m,
    ''' so shutdown runs on the target itself. Example: AT \\PC1 7:5 shutdown -t 2 -r.
    ''' </summary>
    Private Function ScheduleReboot(ByVal ComputerName As String, ByVal Type As Integer, ByVal _time As String) As Boolean
        Dim arguments As String = "AT \\" & ComputerName & " " & _time & " shutdown"
        If Me.chkDisplayMessage.Checked = True Then

            If ControlText(Me.txtMessage) <> "" Then
                arguments += " -c """ & Replace(ControlText(Me.txtMessage), """", "") & """ -t " & Me.txtSeconds.Value
            End If
        Else
            arguments += " -t 2"
        End If
        'When AT schedules the shutdown, it's going to be scheduled with a blank
        'username, tied to the local system account.  This is a problem, because any
        'specified secondary user credentials won't be used.  This means that anywhere
        'you reboot a computer on a network, and you have a valid username and password
        'to use on that computer, you may experience a failure.
        If Me.chkForce.Checked = True Then
            arguments += " -f"
        End If
        If Type = 1 Then
            arguments += " -r"
        Else
            arguments += " -s"
        End If
        Try
            Shell(arguments, AppWinStyle.NormalFocus, True)
        Catch exx As Exception

        End Try
        Return True
    End Function
    Private Sub chkUseAlternate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseAlternate.CheckedChanged
        ' The credential fields are editable only while alternate logon is checked.
        Me.AuthGroup.Enabled = chkUseAlternate.Checked
    End Sub
    ''' <summary>
    ''' Turns the remote Common Desktop path into an administrative-share path, so
    ''' "C:\Users\Public\Desktop" on PC1 becomes "\\PC1\C$\Users\Public\Desktop". With On Error
    ''' Resume Next, any failed step leaves tStr as it was, so an unreadable registry gives "".
    ''' </summary>
    Private Function CommonDesktop(ByVal Computer As String) As String
        On Error Resume Next
        Dim reg As Microsoft.Win32.RegistryKey
        Dim reg2 As Microsoft.Win32.RegistryKey
        Dim tStr As String = ""
        reg = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Computer)
        reg2 = reg.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)

        tStr = reg2.GetValue("Common Desktop")
        If tStr <> "" Then
            Dim tLeft As String = Strings.Left(tStr, 1)
            tStr = Replace(tStr, tLeft & ":", "\\" & Computer & "\" & tLeft & "$")
        End If
        Return tStr
    End Function
    ''' <summary>
    ''' Prefills the credential fields from the global settings, or from the selected group's
    ''' settings when no global user is set. Checking chkUseAlternate also fires its CheckedChanged
    ''' handler, which enables AuthGroup.
    ''' </summary>
    Private Sub SetAlternateLogon()
        Try


            Dim tUser As String = ""
            Dim tPass As String = ""
            Try
                tUser = PS.WindowsUserName
                tPass = PS.WindowsPassword
            Catch ex As Exception
            End Try
            If tUser = "" Then
                If Module1.SelectedGroup <> "" Then
                    Try
                        tUser = GroupSettings.WindowsUserName(Module1.SelectedGroup)
                        tPass = GroupSettings.WindowsPassword(Module1.SelectedGroup)
                    Catch ex As Exception
                    End Try
                End If
            End If
            If Not tUser = "" Then
                Me.chkUseAlternate.Checked = True
                Dim str As String = tUser
                ' "CORP\admin" splits into "CORP" for the domain and "admin" for the user; any
                ' parts after a second backslash are ignored.
                If InStr(str, "\") <> 0 Then
                    Dim tempArr() As String = Split(str, "\")
                    Try
                        Me.txtWinUserName.Text = tempArr(1)
                    Catch ex3 As Exception

                    End Try
                    Try
                        Me.txtDomain.Text = tempArr(0)
                    Catch ex2 As Exception

                    End Try
                Else
                    Me.txtWinUserName.Text = str
                End If
                Try
                    ' Decrypt is given the stored password with the full user string, including
                    ' any domain, as its second argument.
                    Me.txtWinPassword.Text = Decrypt(tPass, tUser)
                Catch ext As Exception
                End Try
            End If
        Catch ex2 As Exception

        End Try
    End Sub

    Private Sub frmRebootWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Credentials are filled before the time lists, so this load order leaves the time
        ' selection to the steps below.
        SetAlternateLogon()
        ' Items are added from high to low so the up arrow raises the value; the hour list
        ' runs from 23 to 0.
        For i As Integer = 23 To 0 Step -1
            txthr.Items.Add(i)
        Next
        For i As Integer = 59 To 0 Step -1
            Me.txtMin.Items.Add(i)
        Next
        ' Selection matches by value because the items are the same Integer values; at 14:07 this
        ' selects 14 and 7.
        txthr.SelectedItem = TimeOfDay.Hour
        txtMin.SelectedItem = TimeOfDay.Minute
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Raises PingComputer for the first list entry only.
        RaiseEvent PingComputer(Computers(0), Computers(0), Module1.SelectedGroup)
    End Sub

    Private Sub chkDisplayMessage_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayMessage.CheckedChanged
        ' RebootComputer and ScheduleReboot use the message text only while this box is checked.
        Me.txtMessage.Enabled = chkDisplayMessage.Checked
    End Sub
End Class
