' Context-menu, list and tab handlers for the main form act on computers listed in lstClients, on
' the selected group and on remote-session tabs in RightTab. Most per-computer commands start with
' GetSelectedComputers, which turns the selected rows into an array of addresses. It picks the IP
' or the host name for each row, and can ping and authenticate each host on the way. Callers then
' skip empty entries and hand each address to a WMI wrapper, a wizard or a child form. The
' handlers share SelectedGroup, RightTab.SelectedIndex (page 0 holds the computer list), the PS
' settings object and the status label sp1, which shows progress and is cleared at the end.
Imports System.IO
Imports System.ServiceProcess ' Start/Stop Service
Imports System.Security.Permissions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passing 1 to the Optional Boolean parameter means True, so each reachable host is
    ''' authenticated before the WMI call. The empty-string test skips the unfilled trailing slot of
    ''' the returned array, which holds Nothing; in VB, Nothing compares equal to "".
    ''' </summary>
    Private Sub mnuStartService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients1_3_1.Click
        MyfrmService = New frmRemoteStart
        Dim strComputers As String() = GetSelectedComputers(1)
        If strComputers IsNot Nothing AndAlso strComputers.GetLength(0) > 0 Then
            For Each strComputer As String In strComputers
                If strComputer <> "" Then

                    ' A separate WMI wrapper is built for each target, and the service is asked to
                    ' start on that machine alone.
                    Dim mWMI As New Selrolio.clsWMI(strComputer)
                    Dim i As Boolean
                    i = mWMI.ControlVNCService("start")

                End If
            Next
        End If

    End Sub

    Private Sub mnuStopService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients1_3_2.Click
        MyfrmService = New frmRemoteStart
        ' Same flow as the start handler, but "stop" is sent to ControlVNCService.
        Dim strComputers As String() = GetSelectedComputers(1)
        If strComputers IsNot Nothing AndAlso strComputers.GetLength(0) > 0 Then
            For Each strComputer As String In strComputers
                If strComputer <> "" Then

                    Dim mWMI As New Selrolio.clsWMI(strComputer)
                    Dim i As Boolean
                    i = mWMI.ControlVNCService("stop")
                End If
            Next
        End If
    End Sub

    Private Sub mnuReboot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients1_8.Click
        ' Passing 0 (False) skips authentication. GetSelectedComputers returns Nothing when
        ' nothing is selected or another tab is active, so the check ends the handler before an
        ' ArrayList is built from a null array.
        Dim strComputers As String() = GetSelectedComputers(0)
        If strComputers Is Nothing Then Exit Sub
        Dim tmpA As New ArrayList(strComputers)

        ' The wizard gets the full array, including the empty trailing slot, and is shown modeless
        ' so the main form stays usable.
        RebootForm = New frmRebootWizard(tmpA)
        RebootForm.Show()
    End Sub

    Private Sub RebootThreadOLD()
        Dim strComputer As String
        ' The target comes from the RebootComputer member rather than a parameter, so it must be
        ' set before this runs.
        strComputer = RebootComputer
        ' From here on, any failing statement is skipped and execution goes on with the next one.
        On Error Resume Next
        Dim objWMIService As System.Management.ManagementScope, objItems As System.Management.ObjectQuery
        Dim objPath As New System.Management.ManagementPath
        ' The path has the form \\host\root\cimv2, the standard WMI namespace on the remote
        ' machine.
        objPath.Path = "\\" + strComputer + "\root\cimv2"
        objWMIService = New System.Management.ManagementScope(objPath)
        objItems = New System.Management.ObjectQuery("SELECT * FROM Win32_OperatingSystem")
        Dim objSearcher As New System.Management.ManagementObjectSearcher(objWMIService, objItems)
        objItems = Nothing
        objWMIService = Nothing

        Dim colItems As System.Management.ManagementObjectCollection = objSearcher.Get()
        Dim objItem As System.Management.ManagementObject

        ' Win32_OperatingSystem normally yields a single instance, so Reboot is invoked once per
        ' reachable host.
        For Each objItem In colItems
            Shell("ping -t " & strComputer, AppWinStyle.NormalFocus)
            objItem.InvokeMethod("Reboot", Nothing)
            MsgBox(strComputer + " is rebooting.")
        Next
        objItem = Nothing

    End Sub

    Private Sub mnuSendMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients1_5.Click
        ' Only page 0 (the computer list) fills the recipient string. On any other tab, mstring
        ' stays Nothing and the form still opens.
        If lstClients.SelectedItems.Count = 0 Then Exit Sub
        Dim mstring As String
        Select Case RightTab.SelectedIndex
            Case 0
                'Computers tab

                Dim i As Integer
                For i = 0 To lstClients.SelectedItems.Count - 1
                    ' Names are joined with a trailing comma. For example, rows PC1 and PC2 give
                    ' "PC1,PC2,".
                    mstring += lstClients.SelectedItems(i).Text + ","
                Next i

        End Select

        Dim MyFrm As New frmNetSendMessage
        MyFrm.ComputerName = mstring
        MyFrm.Show()

    End Sub

    Private Sub mnuProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients13.Click

        ' Both a selected row and a selected group are needed, because the properties form is
        ' initialised with the first selected host name and the group.
        If lstClients.SelectedItems.Count > 0 And SelectedGroup <> "" Then
            Dim mname As String
            Dim mGroup As String
            Dim i As Integer


            i = lstClients.SelectedItems.Item(0).Index
            Try
                mGroup = (SelectedGroup)
                mname = lstClients.SelectedItems(0).Text
            Catch
                ' If reading the row or the group fails, the handler ends before a properties form
                ' is created.
                Exit Sub
            End Try
            ComputerPropertiesForm = New frmComputerProperties
            ComputerPropertiesForm.init(mname, mGroup)
        End If
    End Sub

    Private Sub mnuRefreshClients_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case RightTab.SelectedIndex

            Case 0
                ' Refreshing applies only to the computer list page; other tab indexes do nothing.
                RefreshClients()
        End Select
    End Sub

    Private Sub mnuReScan_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Rescan selected group
        If GroupSelected() = True Then
            If SelectedGroup = "" Then Exit Sub
            ' The True argument is passed straight to StartScan together with the group name, so
            ' only the selected group is rescanned.
            StartScan(True, SelectedGroup)
        End If
    End Sub

    Private Sub mnuDeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Groups10.Click
        Try
            If SelectedGroup <> "" Then
                ' The confirmation text is the localized message msg13 followed by the group name
                ' and a question mark. Only a Yes answer deletes the group.
                If MsgBox(GetLang("msg13") & SelectedGroup & "?", MsgBoxStyle.YesNo, GetLang("msg14")) = MsgBoxResult.Yes Then
                    DeleteGroup(SelectedGroup)
                End If
            End If
        Catch ex As Exception
            ' Any exception from the prompt or the delete is shown to the user instead of being
            ' raised.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuRestartServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Groups4_1.Click
        If lstClients.Items.Count <= 0 Then Exit Sub
        Dim i As Integer
        Dim mComputer As String
        ' The array has 7065 slots (indexes 0 to 7064). Every row in the list is copied, not just
        ' the selected ones, and slots past the row count stay Nothing.
        Dim dcomps(7064) As String
        For i = 0 To lstClients.Items.Count - 1
            mComputer = lstClients.Items.Item(i).Text
            dcomps(i) = mComputer
        Next

        MyMassService = New frmMassRestart
        ' The progress form becomes a child of this form's parent, so it appears in the same MDI
        ' container.
        MyMassService.MdiParent = Me.ParentForm
        MyMassService.Show()
        MyMassService.RestartService(dcomps)
        ' The loop keeps the message pump running while the mass-restart form is visible. The
        ' click handler therefore does not return until that form is hidden.
        Do While MyMassService.Visible = True
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    Private Sub mnuStopServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Groups4_2.Click
        If lstClients.Items.Count <= 0 Then Exit Sub
        Dim i As Integer
        Dim mComputer As String
        ' Same collection of all list rows as the restart handler. Only the call made on
        ' frmMassRestart differs.
        Dim dcomps(7064) As String
        For i = 0 To lstClients.Items.Count - 1
            mComputer = lstClients.Items.Item(i).Text
            dcomps(i) = mComputer
        Next

        MyMassService = New frmMassRestart
        MyMassService.MdiParent = Me.ParentForm
        MyMassService.Show()
        MyMassService.StopService(dcomps)
        Do While MyMassService.Visible = True
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    Private Sub mnuStartServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Groups4_3.Click
        If lstClients.Items.Count <= 0 Then Exit Sub
        Dim i As Integer
        Dim mComputer As String
        ' Same collection of all list rows as the restart handler. The start request goes to the
        ' same progress form.
        Dim dcomps(7064) As String
        For i = 0 To lstClients.Items.Count - 1
            mComputer = lstClients.Items.Item(i).Text
            dcomps(i) = mComputer
        Next

        MyMassService = New frmMassRestart
        MyMassService.MdiParent = Me.ParentForm
        MyMassService.Show()
        MyMassService.StartService(dcomps)
        Do While MyMassService.Visible = True
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub


    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Groups6.Click
        DeployVNCToGroup()
    End Sub

    Private Sub mnuHTML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Groups8.Click
        'Export the contents as an HTML Table file
        If SelectedGroup <> "" Then
            Dim MyfrmExport As New frmExport
            ' The export form receives only the group name, and nothing happens when no group is
            ' selected.
            MyfrmExport.Start(SelectedGroup)
        End If
    End Sub


    Private Sub lstClients_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lstClients.AfterLabelEdit
    End Sub

    Private Sub lstClients_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClients.Click
        ' The flag records that the client selection may have changed, for code elsewhere that
        ' reads it.
        SelectedClientChanged = True
    End Sub

    Private Sub lstClients_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClients.DoubleClick

        ' The session opens first. Afterwards the ninth column (sub-item 8) is stamped with the
        ' current short date and time, e.g. "5/3/2021 2:15 PM". A missing column is ignored by the
        ' empty Catch.
        lstClientsClicked()
        Try
            lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString + " " + Now.ToShortTimeString
        Catch ex As Exception

        End Try
        SelectedClientChanged = True

    End Sub

    Private Sub lstClientsClicked()
        ' The first selected row is used. With no selection, indexing SelectedItems(0) throws
        ' here, outside any Try.
        Connect(lstClients.SelectedItems(0).Text, SelectedGroup)
    End Sub

    Private Sub lstClients_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstClients.ItemDrag

        ' The dragged item is kept in m_tnSource so the drop side can read it. The drag offers
        ' only the Copy effect.
        m_tnSource = e.Item
        Me.DoDragDrop(m_tnSource, DragDropEffects.Copy)

    End Sub

    Private Sub mnuBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients8_1.Click
        'Browse C$ on selected computers
        Dim strComputers As String() = GetSelectedComputers(1)
        Try
            If strComputers.Length > 0 Then
                Dim strComputer As String
                For Each strComputer In strComputers
                    If strComputer <> "" Then
                        Try
                            ' Each host has its own Try, so a failure to launch Explorer for one
                            ' host does not stop the rest.
                            Dim mBrowse As New clsFileShares

                            mBrowse.Path = "explorer.exe"
                            ' The arguments have the form /e,"\\host", so Explorer opens with its
                            ' folder pane on the host's UNC root.
                            mBrowse.Args = "/e,""\\" + strComputer + """"
                            mBrowse.Open()

                        Catch
                        End Try
                    End If
                Next

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub mnuWOL_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Exit Sub

    End Sub


    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' The list layout and window state are saved and the tray icon hidden before End. End
            ' terminates the process at once, so the FormClosing event that follows does not run.
            SaveListViewSettings()
            ' CStr on the FormWindowState enum stores its numeric value, e.g. "2" for Maximized.
            PS.WindowState = CStr(WindowState)
            TrayIcon.Visible = False
        Catch ex As Exception

        End Try

        End
    End Sub


    Private Sub mnuCloseTerminalSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabs3.Click
        Dim intPage As Integer = RightTab.SelectedIndex
        ' A page whose AccessibleDescription is "thumbnails" cannot be closed by this command.
        Dim mDesc As String = RightTab.Pages(RightTab.SelectedIndex).AccessibleDescription
        If mDesc = "thumbnails" Then
            Exit Sub
        End If
        RightTab.SuspendLayout()
        ' Page 0 is selected before the current page is disposed, so the control is not left
        ' pointing at a disposed page. SuspendLayout/ResumeLayout make the switch and the removal
        ' one layout pass.
        RightTab.SelectedIndex = 0
        RightTab.Pages(intPage).Dispose()
        RightTab.ResumeLayout(True)
    End Sub

    Private Sub mnuFullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabs1.Click

        ' Index 0 is the computer list, which holds no session client, so only later pages are
        ' considered.
        If RightTab.SelectedIndex > 0 Then
            ' SP() decides which RDP ActiveX type the page holds. The client is the first control
            ' on the page, or the RDP control of the panel there.
            If SP() = True Then
                Dim rdpClient As AxMSTSCLib.AxMsRdpClient6NotSafeForScripting
                rdpClient = If(TypeOf RightTab.Pages(RightTab.SelectedIndex).Controls(0) Is RDPNew.SelrolioRDP, CType(RightTab.Pages(RightTab.SelectedIndex).Controls(0), RDPNew.SelrolioRDP).RDP, RightTab.Pages(RightTab.SelectedIndex).Controls(0))
                rdpClient.FullScreen = True
            Else
                Dim rdpClient As AxMSTSCLib.AxMsRdpClient3
                rdpClient = RightTab.Pages(RightTab.SelectedIndex).Controls(0)
                rdpClient.FullScreen = True
            End If

        End If

    End Sub

    Private Sub mnuSendNote_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start("mailto:support@helpdesk.example")
        Catch ex As Exception
            MsgBox(GetLang("msg22") + ex.Message)
        End Try
    End Sub


    Private Sub mnuReconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabs2.Click
        Try
            Dim ctl As PureComponents.EntrySet.Controls.TabPage
            ' This is the page whose first control is taken as the session client below.
            ctl = RightTab.Pages(RightTab.SelectedIndex)

            ' Same control type rule as full screen: the session client is Controls(0) of the
            ' selected page, or the RDP control of the panel there.
            If SP() = True Then
                Dim rdpClient As AxMSTSCLib.AxMsRdpClient6NotSafeForScripting
                rdpClient = If(TypeOf RightTab.Pages(RightTab.SelectedIndex).Controls(0) Is RDPNew.SelrolioRDP, CType(RightTab.Pages(RightTab.SelectedIndex).Controls(0), RDPNew.SelrolioRDP).RDP, RightTab.Pages(RightTab.SelectedIndex).Controls(0))
                rdpClient.Connect()
            Else
                Dim rdpClient As AxMSTSCLib.AxMsRdpClient3
                rdpClient = RightTab.Pages(RightTab.SelectedIndex).Controls(0)
                rdpClient.Connect()

            End If
        Catch ex As Exception
            ' Any failure, such as a page without an RDP control, is reported in a message box
            ' rather than raised.
            MsgBox("Could not reconnect.  Error: " + ex.Message)
        End Try


    End Sub

    Private Sub mnuProcesses_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clients2_3.Click
        Dim sList As String()
        Dim mComputerName As String
        Try
            ' Authentication runs here because 1 means True.
            sList = GetSelectedComputers(1)
            Try
                ' Only the first returned address is used. If the array is Nothing, the inner
                ' Catch leaves mComputerName as Nothing.
                mComputerName = sList(0)
            Catch ex As Exception
            End Try

        Catch ex As Exception
            Dim s As String = ex.ToString
            Exit Sub
        End Try
        ' Nothing compares equal to "" in VB, so a failed or empty selection ends the handler
        ' here.
        If mComputerName = "" Then Exit Sub
        Try

            Dim ProcsForm As New frmProcesses
            ' The processes form is opened for the chosen address and the current group before it
            ' is shown.
            ProcsForm.OpenComputer(mComputerName, SelectedGroup)
            ProcsForm.Show()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds an ArrayList of lComputer records for the selected rows. For each record it picks the
    ''' address, optionally pings it, and authenticates reachable hosts when Authenticate is True.
    ''' </summary>
    Private Function SelectedComputers(ByVal Authenticate As Boolean) As ArrayList
        SelectedComputers = New ArrayList
        Dim i As Integer

        Dim mHost As String
        Try
            ' i becomes the last selected index. With no selection it is -1, so the loop below
            ' does not run and an empty list is returned.
            i = lstClients.SelectedItems.Count - 1
        Catch ex As Exception
        End Try
        Dim comp As lComputer
        Try

            ' The upper bound is read once when the loop starts, so reusing i as the counter still
            ' gives one pass per selected row.
            For i = 0 To i
                Try
                    comp.HostName = lstClients.SelectedItems(i).Text
                    comp.IPAddress = lstClients.SelectedItems(i).SubItems(1).Text
                    ' Column 1 holds the IP address and column 5 the comment. A missing column is
                    ' swallowed, and the record is added with whatever fields were set.
                    comp.Comment = lstClients.SelectedItems(i).SubItems(5).Text
                Catch ex As Exception
                End Try
                SelectedComputers.Add(comp)
            Next
        Catch
        End Try

        Try
            i = SelectedComputers.Count - 1
        Catch ex As Exception
        End Try
        Dim mGen As New clsGeneral  'general class name
        Dim tcomp As lComputer
        ' Same bound trick as above: one pass per collected record.
        For i = 0 To i
            tcomp = CType(SelectedComputers.Item(i), lComputer)

            tcomp.UseIP = False
            mHost = tcomp.HostName


            ' A host with no stored IP is addressed by its name.
            tcomp.Address = tcomp.HostName
            If tcomp.IPAddress <> "" Then
                Dim sets As New VNCScanSettings.ClientSettings
                ' A stored IP replaces the host name only when ShouldUseIP says so for this host
                ' and the selected group.
                If sets.ShouldUseIP(tcomp.HostName, SelectedGroup) = True Then
                    tcomp.UseIP = True
                    tcomp.Address = tcomp.IPAddress
                Else
                    tcomp.UseIP = False
                    tcomp.Address = tcomp.HostName
                End If

            End If

            ' With PingFirst off, every host counts as reachable, so authentication is tried
            ' without a ping.
            If PS.PingFirst = True Then
                sp1.Text = "Pinging " + tcomp.Address
                tcomp.Pinged = sPing(tcomp.Address)

            Else
                tcomp.Pinged = True
            End If

            If tcomp.Pinged = True Then
                If Authenticate = True Then
                    sp1.Text = "Authenticating with " + tcomp.Address
                    Dim mauth As Boolean
                    mauth = GlobalAuth(tcomp.HostName, SelectedGroup, tcomp.Address)
                End If
            End If
            ' The updated record is written back to slot i so the list holds the new Address,
            ' UseIP and Pinged values.
            SelectedComputers.Item(i) = tcomp
        Next
        sp1.Text = ""
    End Function

    ''' <summary>
    ''' Returns addresses only when page 0 is active and at least one row is selected. Otherwise
    ''' comps is never assigned and Nothing is returned. The multi-row branch pings before
    ''' authenticating. The single-row branch skips the ping and the empty-IP test, and relies on
    ''' IsRealIP alone.
    ''' </summary>
    Private Function GetSelectedComputers(Optional ByVal Authenticate As Boolean = False) As String()
        Dim comps As String()
        Dim mHost As String
        Dim mGen As New clsGeneral  'general class name
        Dim mAuth As Boolean = False
        PS.Flush()
        Select Case RightTab.SelectedIndex

            Case 0
                If lstClients.SelectedItems.Count > 1 Then
                    'get selected computers
                    ReDim comps(lstClients.SelectedItems.Count)
                    Dim hosts(lstClients.SelectedItems.Count) As lComputer

                    Dim i As Integer

                    Try
                        For i = 0 To lstClients.SelectedItems.Count - 1
                            hosts(i).HostName = lstClients.SelectedItems(i).Text
                            ' Only the host name and the IP column (sub-item 1) are read. A
                            ' failing row stops the filling, and later hosts keep empty fields.
                            hosts(i).IPAddress = lstClients.SelectedItems(i).SubItems(1).Text
                        Next
                    Catch ex As Exception
                    End Try
                    For i = 0 To lstClients.SelectedItems.Count - 1
                        ' The IP address is used only when the IP column is filled, IP use is on
                        ' globally or for this host, and IsRealIP accepts the stored value.
                        ' Otherwise the host name is returned.
                        If hosts(i).IPAddress <> "" AndAlso ((PS.UseIP = True) Or (gComputer.UseIP(hosts(i).HostName, SelectedGroup) = True)) Then
                            ' An IP that IsRealIP rejects falls back to the host name.
                            If clsGeneral.IsRealIP(hosts(i).IPAddress) = True Then
                                comps(i) = hosts(i).IPAddress
                                ' Authentication is attempted only for hosts that answer a ping at
                                ' the address being returned.
                                If sPing(hosts(i).IPAddress) = True Then
                                    If Authenticate = True Then
                                        sp1.Text = "Authenticating with " + hosts(i).HostName
                                        mAuth = GlobalAuth(hosts(i).HostName, SelectedGroup, hosts(i).IPAddress)
                                    End If
                                End If
                            Else
                                comps(i) = hosts(i).HostName
                            End If
                        Else
                            comps(i) = hosts(i).HostName
                            If sPing(hosts(i).HostName) = True Then
                                If Authenticate = True Then
                                    sp1.Text = "Authenticating with " + hosts(i).HostName

                                    mAuth = GlobalAuth(hosts(i).HostName, SelectedGroup)
                                End If
                            End If
                        End If

                    Next
                ElseIf lstClients.SelectedItems.Count = 1 Then
                    Try
                        ' Two slots are made, and only index 0 is filled; index 1 stays Nothing.
                        ReDim comps(1)
                        Dim hosts(1) As lComputer
                        hosts(0).HostName = lstClients.SelectedItems(0).Text
                        hosts(0).IPAddress = lstClients.SelectedItems(0).SubItems(1).Text
                        ' Unlike the multi-row branch, there is no ping and no empty-IP test here.
                        ' An empty IP column is left to IsRealIP, and a rejected value falls back
                        ' to the host name.
                        If (PS.UseIP = True) Or (gComputer.UseIP(hosts(0).HostName, SelectedGroup) = True) Then
                            If (clsGeneral.IsRealIP(hosts(0).IPAddress) = True) Then
                                comps(0) = hosts(0).IPAddress
                                If Authenticate = True Then
                                    sp1.Text = "Authenticating with " + hosts(0).IPAddress
                                    mAuth = GlobalAuth(hosts(0).HostName, SelectedGroup, hosts(0).IPAddress)
                                End If
                            Else
                                comps(0) = hosts(0).HostName
                            End If
                        Else
                            Try
                                comps(0) = hosts(0).HostName
                                If Authenticate = True Then
                                    sp1.Text = "Authenticating with " + hosts(0).HostName
                                    ' comps(0) holds the host name at this point, so
                                    ' authentication runs by name without an address.
                                    mAuth = GlobalAuth(comps(0), SelectedGroup)
                                End If
                            Catch ex As Exception
                            End Try

                        End If
                    Catch ex As Exception
                    End Try
                End If
        End Select
        sp1.Text = ""
        Return comps

    End Function

    Private Sub tmScanExpire(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmScan.Elapsed
        ' Each timer tick starts a background scan only while the BackgroundScan setting is on.
        If PS.BackgroundScan Then
            BeginBGScan()
        End If
    End Sub

    Private Sub bgScanner_Checking(ByVal ipadd As String, ByVal mGroupName As String, ByVal HostName As String) Handles bgScanner.Checking

        Me.StatusBar.Panels.Item(3).Text = "Background Scan: " + mGroupName + " => " + ipadd


    End Sub


    Private Sub bgscan_RefreshIP(ByVal Host As String, ByVal IPAdd As String, ByVal mGroupName As String, ByVal HostName As String) Handles bgScanner.UpdatedIP

    End Sub

End Class
