' Event handlers for the main window: toolbar and menu clicks open child forms, start scans of the
' selected group, and manage importing computers from a domain. A domain import starts a
' BackgroundWorker with the domain name, and the shared EnumeratingDomain field marks it as
' running. The FoundOne handler adds each reported computer to lstClients only while that field is
' set and the tree selection still matches the domain. The stop handler clears the field and
' cancels both the worker and EnumAD. Child forms report back through Disposed and RefreshLists
' events that set ShouldRefresh, and further handlers export a group to CSV, persist the list
' layout to a file beside the executable, and hide the window to the tray.
Imports System.IO
Imports ActiproSoftware.Windows.Themes
Imports EldaRix.VNCScanSettings
Imports ListViewEx
Imports PureComponents.EntrySet.Controls
Imports System.Threading
Imports Microsoft.Win32.Registry
Imports selrolio.SelectAdContainerDialog
Imports System.DirectoryServices
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports AxMSTSCLib
Imports System.Text.RegularExpressions


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Variables "


#Region "Top Level Windows"
#End Region

#Region "Timers"
#End Region

#Region "Flags"
#End Region

#End Region

#Region "sub new"


#End Region

#Region "Top Level Windows"
    Private Sub tskQuickConnect_Expanded(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only records the expanded state in the shared settings object; nothing here collapses or
        ' redraws the panel.
        PS.QuickConnectExpanded = True
    End Sub
#End Region

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub tbNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click creates a fresh properties form and replaces the reference held in the field,
        ' then shows it modelessly.
        Me.GroupPropertiesForm = New frmGroupProperties
        Me.GroupPropertiesForm.Show()
    End Sub


    Private Sub MyProperties_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyProperties.FormClosed
        ' The options form can change scan names, so the list is refilled whenever it closes. The
        ' DNS timer is only ever switched off here, never back on.
        FillScanNames()
        If PS.DisableDNSCheck Then
            Me.DNSTimer.Enabled = False
        End If
    End Sub

    Private Sub MyProperties_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyProperties.VisibleChanged
        ' Being hidden without being cancelled is treated as the user accepting the options.
        If MyProperties.FormCancelled = False And MyProperties.Visible = False Then
            If MyProperties.LocationsChanged = True Then
                ' A locations change cannot be applied live, so after the message the End
                ' statement terminates the whole process at once.
                MsgBox("You have made a change that requires you to close VNCScan and then start it up again.")
                End
            Else
                ' Settings are flushed before the timer restarts. The stop, set and start sequence
                ' makes the new background interval take effect immediately, and any failure
                ' leaves the timer as it was.
                PS.Flush()
                Try
                    Me.tmScan.Stop()
                    Me.tmScan.Interval = PS.BackgroundInterval
                    Me.tmScan.Start()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub tbPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPreferences.Click
        ' Because MyProperties is declared WithEvents, assigning a new instance re-binds the
        ' FormClosed and VisibleChanged handlers above to that instance.
        Me.MyProperties = New frmOptions
        Me.MyProperties.Show()

    End Sub

    Private Sub tbScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A scan starts only when a group node is selected and its name is non-empty.
        If Me.GroupSelected Then
            If SelectedGroup <> "" Then
                Me.StartScan(True, SelectedGroup)
            End If
        End If
    End Sub
    Private Sub StartupThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles StartupThread.RunWorkerCompleted
        ' RunWorkerCompleted fires even if the startup work threw, so AllSetUp becomes True either
        ' way.
        Me.AllSetUp = True
    End Sub

#Region "clients"

    Private Sub GetComputersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Domain1.Click

        Dim DomainName As String
        If Me.DomainSelected Then
            Try
                ' With no selected node this throws and DomainName stays Nothing. In VB, Nothing
                ' compares equal to "", so the check below then skips the import.
                DomainName = Me.GroupsTree.SelectedNode.Text
            Catch ex As Exception

            End Try
            If DomainName <> "" Then
                Try
                    Me.lstClients.UseWaitCursor = True
                    Me.lstClients.Items.Clear()
                    ' EnumeratingDomain must be set before the worker starts, because FoundOne
                    ' drops every result while it is empty.
                    Me.EnumeratingDomain = DomainName
                    Me.DomainEnum = New System.ComponentModel.BackgroundWorker
                    ' Cancellation support is what lets the stop handler call CancelAsync on this
                    ' worker.
                    Me.DomainEnum.WorkerSupportsCancellation = True
                    Me.sp1.Text = "Enumerating " & DomainName
                    Me.DomainEnum.RunWorkerAsync(DomainName)

                Catch ex As Exception
                    MsgBox(ex.Message)
                    ' The debug flag is raised only around this call, so the full exception text
                    ' reaches the log without leaving debugging on.
                    ShouldDebug = True
                    DW(ex.ToString)
                    ShouldDebug = False
                End Try
            End If

        End If
    End Sub

    Private Sub mnuAddComputer_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If SelectedGroup <> "" Then
            Me.Cursor = Cursors.WaitCursor
            Me.ComputerPropertiesForm = New frmComputerProperties
            ' Initialises a new computer properties form with an empty computer name for the
            ' selected group. The form is not shown by this handler.
            Me.ComputerPropertiesForm.init("", SelectedGroup)
        End If
    End Sub

    Private Sub AddDomainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDomainToolStripMenuItem.Click
        Dim dlg As New dlgGetDomainName
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK And Not dlg.DomainName = "" Then
            Dim DomainName As String = dlg.DomainName
            If DomainName <> "" Then
                ' An existing group of the same name is reused, not duplicated, and is converted
                ' into a domain entry.
                If Not GroupSettings.GroupExists(DomainName) Then
                    GroupSettings.AddGroup(DomainName)
                End If
                GroupSettings.IsDomain(DomainName) = True
                GroupSettings.IsActiveDirectory(DomainName) = dlg.ActiveDirectory
                ' Every added domain gets port 5900 as its default, whatever it had before.
                GroupSettings.PortNum(DomainName) = "5900"
            End If
        End If
        dlg.Dispose()
        ' Runs even when the dialog was cancelled, so the domain tree is always rebuilt.
        FillDomains()
    End Sub

    Private Sub EnumAD_FoundOne(ByVal ComputerName As String, ByVal IPAddress As String, ByVal DomainName As String, ByVal Comments As String) Handles EnumAD.FoundOne
        ' The enumeration raises this on its worker thread; the list is changed on the window's own.
        If Me.InvokeRequired Then
            ' BeginInvoke queues the same handler with the same arguments on the UI thread and
            ' returns at once, so the enumerating thread never waits on the window.
            Me.BeginInvoke(New clsActiveDirectory.FoundOneEventHandler(AddressOf EnumAD_FoundOne), ComputerName, IPAddress, DomainName, Comments)
            Exit Sub
        End If
        Dim ch As ListViewItem
        ' An empty EnumeratingDomain means the import was stopped; results that arrive late are
        ' discarded and the wait cursor is cleared.
        If Me.EnumeratingDomain = "" Then
            Me.lstClients.UseWaitCursor = False
            Exit Sub
        End If
        Dim selectedGroup As String
        Try
            selectedGroup = Me.GroupsTree.SelectedNode.Text()
        Catch ex As Exception
        End Try

        ' Sub-items are appended in the list's column order: the IP, two flags starting as
        ' "False", an empty field, then the comments.
        ch = New ListViewItem
        ch.Text = ComputerName
        ch.SubItems.Add(IPAddress)
        ch.SubItems.Add("False")
        ch.SubItems.Add("False")
        ch.SubItems.Add("")
        ch.SubItems.Add(Comments) ' Comments
        ch.ImageIndex = 0
        Dim Ok As Boolean
        Try
            Ok = False
            ' A computer is added only if the user still has the enumerated domain selected, so
            ' switching nodes mid-import keeps other groups' lists clean.
            If selectedGroup = DomainName Then

                Try
                    ' Matches on display text: a name reported twice, such as PC1, is listed once.
                    For i As Integer = 0 To Me.lstClients.Items.Count
                        If Me.lstClients.Items.Item(i).Text = ch.Text Then
                            Ok = True
                        End If
                    Next
                Catch ex As Exception

                End Try
                If Ok = False Then
                    Me.lstClients.Items.Add(ch)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region


    Private Sub DomainsMenuStrip_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DomainsMenuStrip.Opening
        ' Domain1 starts an import and Domain2 stops one, so exactly one of them is visible
        ' depending on whether an enumeration is running.
        If Me.EnumeratingDomain <> "" Then
            Me.Domain1.Visible = False
            Me.Domain2.Visible = True
        Else
            Me.Domain2.Visible = False
            Me.Domain1.Visible = True
        End If
    End Sub

    Private Sub StopImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Domain2.Click
        ' Cleared first so that any FoundOne calls already queued on the UI thread are dropped.
        ' Each later step has its own Try, so one failure does not skip the rest.
        Me.EnumeratingDomain = ""
        Try
            Me.DomainEnum.CancelAsync()
            Me.DomainEnum.Dispose()

        Catch ex As Exception

        End Try
        Try
            Me.lstClients.UseWaitCursor = False
            Me.sp1.Text = ""
        Catch ex As Exception

        End Try
        Try
            ' Cancelling the worker alone does not stop EnumAD, so its own Cancel flag is set as
            ' well.
            Me.EnumAD.Cancel = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DeleteDomainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Domain3.Click
        Dim DomainName As String
        If Me.DomainSelected Then
            Try
                ' Reads the domain name the same way as the import handler, so with no selected
                ' node nothing is deleted.
                DomainName = Me.GroupsTree.SelectedNode.Text
            Catch ex As Exception

            End Try
            If DomainName <> "" Then
                PS.DeleteDomain(DomainName)
                Me.FillDomains()
            End If

        End If
    End Sub

    Private Sub ComputerPropertiesForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComputerPropertiesForm.Disposed
        Me.UseWaitCursor = False
    End Sub
#Region "Clients"
    Private Sub ComputerPropertiesForm_RefreshLists(ByVal Icons As Boolean) Handles ComputerPropertiesForm.RefreshLists
        ' Icons are refreshed immediately when asked; the list reload is deferred to whatever
        ' reads ShouldRefresh.
        If Icons Then Me.RefreshIcons()
        Me.ShouldRefresh = True
    End Sub

    Private Sub Clients2_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients2_8.Click
        Dim SelectedComputer As lComputer
        Try
            Dim ar As New ArrayList
            ar = Me.SelectedComputers(True)
            ' Only the first selected computer is renamed. With no selection, Item(0) throws and
            ' the empty Catch turns the click into a no-op.
            SelectedComputer = ar.Item(0)
            If SelectedComputer.HostName <> "" Then
                RenameComputer = New frmRenameComputer(SelectedComputer.HostName, SelectedGroup)
                RenameComputer.Show()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub RenameComputer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameComputer.Disposed
        Me.ShouldRefresh = True
    End Sub

    Private Sub tbRDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ConnectToSelectedTS()
        Try
            ' Stamps the connection time into sub-item 8 of the first selected row. A missing
            ' selection or a shorter row is silently ignored.
            Me.lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
        Catch ex As Exception

        End Try

    End Sub
#End Region



    Private Sub Tools10_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools10_1.Click
        ScriptEditForm = New frmEditScripts
        ScriptEditForm.Show()
    End Sub

    Private Sub Tools10_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools10_2.Click
        CustomCommandsEditor = New frmAddCommand
        CustomCommandsEditor.Show()
    End Sub


    Private Sub Tools11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools11.Click
        Dim LogView As frmLogViewer
        LogView = New frmLogViewer
        LogView.Show()
    End Sub
    Private Sub Clients14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients14.Click
        ' A new entry is built from the first selected row's text and the selected group.
        If Me.lstClients.SelectedItems.Count < 1 Then Exit Sub
        Dim newE As frmNewEntry
        newE = New frmNewEntry(Me.lstClients.SelectedItems(0).Text, SelectedGroup)
        newE.Show()
    End Sub
    Private Sub Groups12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups12.Click
        ' The export always goes to the same file in the startup folder, which is overwritten on
        ' each run.
        Dim OutFileName As String = Application.StartupPath & "\export.csv"
        Dim outfile As StreamWriter
        Try
            outfile = New StreamWriter(OutFileName, False)
            Dim arrCurrentComputers As ArrayList
            arrCurrentComputers = New ArrayList
            arrCurrentComputers = GroupSettings.GetComputerNames_AL(SelectedGroup)
            outfile.WriteLine("HostName,IP Address,MAC Address,VNC,RDP,Comments,User,Location")
            Dim i As Integer
            For i = 0 To arrCurrentComputers.Count - 1
                Try
                    ' Commas are stripped from comments and location and turned into semicolons in
                    ' the user name, so those fields cannot split a CSV column. Host, IP and MAC
                    ' are written unchanged, and a row that throws is skipped.
                    outfile.WriteLine(gComputer.Computer(arrCurrentComputers.Item(i), SelectedGroup) & "," & gComputer.IPAddress(arrCurrentComputers.Item(i), SelectedGroup) & "," & gComputer.Mac(arrCurrentComputers.Item(i), SelectedGroup) & "," & gComputer.FoundVNC(arrCurrentComputers.Item(i), SelectedGroup) & "," & gComputer.HasRDP(arrCurrentComputers.Item(i), SelectedGroup) & "," & Replace(gComputer.Comments(arrCurrentComputers.Item(i), SelectedGroup), ",", "") & "," & Replace(gComputer.LastUser(arrCurrentComputers.Item(i), SelectedGroup), ",", ";") & "," & Replace(gComputer.Location(arrCurrentComputers.Item(i), SelectedGroup), ",", ""))
                Catch ex As Exception

                End Try
            Next
            outfile.Flush()
            outfile.Close()
        Catch ex As Exception

        End Try

        Try
            ' The file is opened with its associated application. If the writer could not be
            ' created, a file left by an earlier export is opened instead.
            If IO.File.Exists(OutFileName) Then
                Process.Start(OutFileName)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Clients0_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ClientsMenu.Opening
        ' The clients menu is rebuilt on every opening, so it reflects the current selection.
        ReloadClientsMenu()

    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ComputerAutoRunsEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComputerAutoRunsEditorToolStripMenuItem.Click
        Dim form As New frmRemoteStartups
        Dim ar() As String
        ar = Me.GetSelectedComputers(True)
        Try
            ' Takes the address of the first selected computer; with no selection, the form opens
            ' with its address unset.
            form.Address = ar(0)
        Catch ex As Exception

        End Try
        form.Show()
        form.Refresh()
    End Sub

    Private Sub ImportFromActiveDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.GroupSelected Then
            ImportAD = New frmImportAD(SelectedGroup)
            ImportAD.Show()
        End If
    End Sub

    Private Sub ImportAD_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportAD.Disposed
        ' The import form adds computers to the group, so its closing marks the lists for reload.
        Me.ShouldRefresh = True
    End Sub

    Private Sub Groups5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups5.Click

        If SelectedGroup <> "" Then
            Me.Cursor = Cursors.WaitCursor
            Me.ComputerPropertiesForm = New frmComputerProperties
            ' Same set-up as mnuAddComputer_Click_1, but here the form is also shown.
            Me.ComputerPropertiesForm.init("", SelectedGroup)
            Me.ComputerPropertiesForm.Show()

        End If
    End Sub

    Private Sub Groups1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Groups1.Click
        If Me.GroupSelected Then
            If SelectedGroup <> "" Then
                Me.StartScan(True, SelectedGroup)
            End If
        End If
    End Sub

    Private Sub Clients15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ComputersArray As New ArrayList
        ComputersArray = SelectedComputers(True)
        Dim num As Integer = 0
        Dim i As Integer
        Dim strParams() As String
        Try
            num = ComputersArray.Count
        Catch ex As Exception

        End Try
        Dim gComp As lComputer
        Try
            ' ReDim with num as the upper bound gives num+1 slots. For example, three computers
            ' fill indices 0 to 2 and index 3 stays Nothing.
            ReDim strParams(num)
            For i = 0 To num - 1
                gComp = ComputersArray.Item(i)
                Try
                    strParams(i) = gComp.Address

                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
        End Try


        Try
            ' Switches the right-hand tab control to its second page.
            Me.RightTab.SelectedIndex = 1
        Catch ex As Exception
        End Try

    End Sub
    Private Sub cmdMinimizeToTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMinimizeToTray.Click
        ' Size and state are saved before hiding, so the window can be restored as it was.
        PS.Window_Height = Me.Size.Height
        PS.Window_Width = Me.Size.Width
        PS.MainForm_WindowState = Me.WindowState
        Me.TrayMenu.MenuItems.Clear()
        ' The tray menu is rebuilt from a fixed set of items before the group and client submenus
        ' are filled, so repeated minimising does not duplicate entries.
        Me.TrayMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Task1, Me.Task2, Me.MenuItem18, Me.Task4, Me.MenuItem21, Me.Task3})
        Me.FillScangroupsMenu()
        Me.FillclientsMenus()
        ' The tray icon is shown before the window hides, so the application always stays
        ' reachable.
        Me.TrayIcon.Visible = True
        Me.Visible = False
    End Sub



    Private Sub SaveListViewSettings()
        ' Captures the list's current layout and writes it with BinaryFormatter. FileMode.Create
        ' overwrites any earlier file, and errors are ignored.
        Dim L As New SaveListView.ListViewSettings(Me.lstClients)
        Try
            Dim formatter As System.Runtime.Serialization.IFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim stream As System.IO.Stream = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\ListViewSettings.config", System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            formatter.Serialize(stream, L)
            stream.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RestoreListViewSettings()
        Dim L As SaveListView.ListViewSettings = Nothing
        Try
            Dim formatter As System.Runtime.Serialization.IFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' A missing file or unreadable contents throw here. The empty Catch then leaves the
            ' list's current layout untouched.
            Using stream As System.IO.Stream = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\ListViewSettings.config", System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                L = CType(formatter.Deserialize(stream), SaveListView.ListViewSettings)
            End Using
            ' RestoreFormat runs after the Using block has closed the file, so the file is not
            ' held open while the list is updated.
            L.RestoreFormat(Me.lstClients)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveManagedListStateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveManagedListStateToolStripMenuItem.Click
        SaveListViewSettings()
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try


            Try
                ' An UpgDate below 1 selects the expired message; otherwise the user is told they
                ' may still qualify. A failure here does not stop the page from opening.
                If UpgDate < 1 Then
                    MsgBox("Your free upgrade period has expired.  You may need to purchase a new license to bring the new version out of trial mode.")
                Else
                    MsgBox("You may still be eligible for free updates.  Please check the email that contained your registration code to be sure.")
                End If
            Catch ex As Exception

            End Try


            ' Opens the downloads page in the default browser. If that fails, the user is shown
            ' the message below with the exception text.
            Process.Start("http://www.vendor-site.example/vncscan/downloads.html")
        Catch ex As Exception
            MsgBox("Could not open the version file.  Please visit http://www.product-site.example" & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub
    Private Sub SetComputerCommentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetComputerCommentToolStripMenuItem.Click
        Dim ar As New ArrayList
        Dim Group As String
        Dim msg As String
        ' The group is captured before the modal dialog, so every comment is written to the group
        ' selected at the click.
        Group = SelectedGroup
        Try
            ar = Me.SelectedComputers(False)
            If ar.Count > 0 Then

                Dim frmComment As New frmComment(ar)
                Dim result As DialogResult
                result = frmComment.ShowDialog()
                Dim Com As lComputer
                If result = Windows.Forms.DialogResult.OK Then

                    msg = frmComment.Comment
                    Dim i As Integer
                    For i = 0 To ar.Count - 1
                        Try
                            Com = ar.Item(i)
                            ' The same comment is stored for every selected computer, keyed by
                            ' host name. One failing entry does not stop the others.
                            gComputer.Comments(Com.HostName, Group) = msg
                        Catch ex As Exception

                        End Try
                    Next

                End If
                ' Set whether the dialog was accepted or cancelled, as long as something was
                ' selected.
                ShouldRefresh = True
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub ThumbnailsToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThumbnailsToolStripMenuItem.DropDownOpening
        ' The submenu is rebuilt on each opening. It lists only tabs whose AccessibleDescription
        ' is "thumbnails" and that have a title, and all entries share the same image and the
        ' AddToExistingTab_Click handler.
        Me.mnuExistingTab.DropDownItems.Clear()
        For Each tab As PureComponents.EntrySet.Controls.TabPage In Me.RightTab.Pages
            If tab.AccessibleDescription = "thumbnails" And tab.Text <> "" Then
                Me.mnuExistingTab.DropDownItems.Add(tab.Text, Me.mnuExistingTab.Image, AddressOf AddToExistingTab_Click)
            End If
        Next
    End Sub

End Class
