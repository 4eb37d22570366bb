' Handles the left-hand group tree and several menu actions on the main form. Selecting a node
' under the first root (groups) or the second root (domains) sets SelectedGroup, saves it to PS
' and redraws lstClients; any other node swaps the list for MainBrowser. Domain discovery runs on
' the DomainFiller worker, which saves each domain as a group on port 5900, and FillDomains then
' rebuilds the second root from PS. Per-domain enumeration runs on DomainEnum; the
' EnumeratingDomain field is shared with the tree selection code and cleared when that worker
' completes. The remaining handlers switch views, open helper forms, start deployments and
' periodically delete leftover script files.
Imports System.Net
Imports System.Net.Dns
Imports PureComponents.EntrySet.MacAddress
Imports EldaRix.VNCScanSettings
Imports System.ComponentModel
Imports System.Collections
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports Ascend
Imports System.Text.RegularExpressions
Imports System.DirectoryServices
Imports System.Net.Sockets
Imports DevComponents.DotNetBar
Imports System.Data

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both image lists from the .ico files in the startup folder's icons subfolder; each
    ''' icon goes into both lists, so an ImageIndex such as 3 (domains) or 0 (clients) means the
    ''' same picture in every view.
    ''' </summary>
    Private Sub RefreshIcons()
        Dim icondir As New DirectoryInfo(Application.StartupPath & "\icons")
        Me.LargeImageList.Images.Clear()
        Me.SmallImagelist.Images.Clear()
        Try
            Dim files As System.IO.FileInfo()
            Dim i As Integer
            files = icondir.GetFiles("*.ico")
            Array.Sort(files)
            For i = 0 To UBound(files)
                ' A file that cannot be loaded as an icon shows a message and is skipped, and the
                ' loop carries on with the next file.
                Try
                    Dim ico As New Drawing.Icon(files(i).FullName)
                    LargeImageList.Images.Add(ico)
                    SmallImagelist.Images.Add(ico)
                Catch ex As Exception
                    MsgBox("Error adding " & files(i).FullName.ToString & " to the list of icons." & vbCrLf & vbCrLf & ex.Message)
                End Try
            Next
        Catch ex As Exception

        End Try
        ' The lists are reattached after the reload so lstClients shows the new images.
        Try
            lstClients.LargeImageList = Me.LargeImageList
            lstClients.SmallImageList = Me.SmallImagelist
        Catch ex As Exception

        End Try
    End Sub

    'End of Sub 
    Private Sub GroupPropertiesForm_ExitScan(ByVal Group As String) Handles GroupPropertiesForm.ExitScan
        ' The properties form asks for a scan of the group it just edited; the scan starts once the
        ' form has saved the group.
        Me.BeginInvoke(New MethodInvoker(Sub() Me.StartScan(True, Group)))
    End Sub

    'End of Sub 
    Private Sub GroupPropertiesForm_RefreshLists(ByVal icons As Boolean, ByVal NewGroup As Boolean) Handles GroupPropertiesForm.RefreshLists
        ' Both arguments are ignored; the scan names are always refilled and the ShouldRefresh
        ' flag is raised.
        Me.FillScanNames()
        Me.ShouldRefresh = True
    End Sub

    'End of Sub 
    Private Sub GroupsTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles GroupsTree.AfterSelect
        ' Clears any wait cursor left by an earlier domain selection; it is turned back on below
        ' only while this domain is still being enumerated.
        lstClients.UseWaitCursor = False
        ' Layout is suspended while the list and browser are swapped and is resumed, with a layout
        ' pass, at the end.
        Me.RightTab.SuspendLayout()
        If Me.GroupSelected Or DomainSelected() Then
            If Me.MainBrowser.Visible = True Then
                Me.MainBrowser.Hide()
                lstClients.BringToFront()
                lstClients.Show()
            End If
            SelectedGroup = e.Node.Text
            ' Saves the selection to the settings as the last group.
            PS.LastGroup = SelectedGroup
            If Me.DomainSelected() Then
                DW("Domain Selected: " & SelectedGroup)
                ' EnumeratingDomain holds the domain that DomainEnum is working on and is cleared
                ' when it completes, so a wait cursor here means that domain's list is still being
                ' filled.
                If GroupsTree.SelectedNode.Text = EnumeratingDomain Then
                    lstClients.UseWaitCursor = True
                End If
            Else
                DW("Group Selected: " & SelectedGroup)
            End If

            Me.RefreshClients()
        Else
            ' Root nodes and nodes deeper than the first level fall here, because both checks need
            ' the parent to be one of the first two roots.
            DW("No Domain or Group selected - showing browser")
            lstClients.SendToBack()
            lstClients.Hide()
            MainBrowser.BringToFront()
            MainBrowser.Show()
        End If
        Me.RightTab.ResumeLayout(True)
    End Sub

    'End of Sub 
    Private Function GroupSelected() As Boolean
        ' True only for a first-level child of the first root (the groups branch). With no
        ' selected node, reading Level throws, the exception is caught and the result is False.
        Dim retval As Boolean = False
        Try
            If Me.GroupsTree.SelectedNode.Level > 0 Then
                If Me.GroupsTree.SelectedNode.Parent.Text = Me.GroupsTree.Nodes.Item(0).Text Then
                    retval = True
                End If
            End If

        Catch ex As Exception

        End Try
        Return retval
    End Function
    'End of Function 
    Private Function DomainSelected() As Boolean
        ' Same test as GroupSelected, but against the second root (the domains branch).
        Dim retval As Boolean = False
        Try
            If Me.GroupsTree.SelectedNode.Level > 0 Then
                If Me.GroupsTree.SelectedNode.Parent.Text = Me.GroupsTree.Nodes.Item(1).Text Then
                    retval = True
                End If
            End If

        Catch ex As Exception

        End Try
        Return retval
    End Function
    'End of Function
    Private Sub GroupsTree_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GroupsTree.DragDrop
        'The DragDrop event occurs when the user completes the drag operation.
        If Not (e.Data.GetDataPresent("System.Windows.Forms.ListViewItem", True)) Then Exit Sub


        ' Only the node under the drop point matters; dropping on empty space exits without
        ' copying.
        Dim TargetTree As TreeView = CType(sender, TreeView)

        Dim TargetGroup As String

        'An item is being dragged. Retrieve the screen 
        'coordinates for use by the Hit testing methods
        'in the TreeView class.
        Dim p As Point = New Point(e.X, e.Y)

        'Convert the screen coordinates to client coordinates so
        'that the correct node is selected.
        Dim targetPoint As Point = CType(sender, TreeView).PointToClient(p)

        'Retrieve the node at the drop location
        Dim tn As TreeNode = TargetTree.GetNodeAt(targetPoint)
        If tn Is Nothing Then Exit Sub

        'Assign the Target tree node to the target variable.
        TargetGroup = tn.Text

        ' The names copied come from the items currently selected in lstClients, not from the
        ' dragged data object.
        Dim s() As String
        If lstClients.SelectedItems.Count > 0 Then

            ReDim s(lstClients.SelectedItems.Count - 1)
            Dim i As Integer
            For i = 0 To lstClients.SelectedItems.Count - 1
                s(i) = lstClients.SelectedItems(i).Text
            Next
        End If
        'We can examine DragEventArgs.Data.GetDataPresent(z) or
        'use GetData(z) to access the data that was dragged
        '(usually only one object)
        Dim lvi As ListViewItem = CType(e.Data.GetData("System.Windows.Forms.ListViewItem"), ListViewItem)


        'Perform some action with this data, such as the following:
        If TargetGroup <> SelectedGroup Then
            Dim gs As New clsGroupSettings
            gs.CopyComputerTo(s, SelectedGroup, TargetGroup, False)
            ' SelectGroup searches only the first root's children; when no group has this name,
            ' position stays 0 and the first group is selected instead.
            Me.SelectGroup(TargetGroup)
        End If

    End Sub

#Region "Drag and drop of items between groups and applications"

    'End of Sub 
    Private Sub GroupsTree_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GroupsTree.DragEnter
        ' Every drag over the tree is offered as a copy. DragDrop then ignores anything that is
        ' not a ListViewItem.
        e.Effect = DragDropEffects.Copy
    End Sub

    'End of Sub 
    Private Sub GroupsTree_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GroupsTree.DragOver
        'The DragOver event occurs when the mouse pointer is dragged
        'over a control that can accept information. 

    End Sub

#End Region
#Region "Enumerate Domains"
    'End of Sub
    Private Sub GroupsTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles GroupsTree.NodeMouseDoubleClick
        ' Turns off the cross-thread check for all forms, so the worker handlers below can touch
        ' controls without an exception being raised.
        Form.CheckForIllegalCrossThreadCalls = False

        If e.Node.Text = "My Network Places" Then
            ' Assigning a new worker to the WithEvents field connects it to the DomainFiller
            ' DoWork and RunWorkerCompleted handlers.
            DomainFiller = New System.ComponentModel.BackgroundWorker
            If Not DomainFiller.IsBusy Then
                Cursor.Current = Cursors.WaitCursor
                DomainFiller.RunWorkerAsync()
            End If
        End If
        'End of If 

    End Sub

    'End of Sub 
    Private Sub DomainFiller_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DomainFiller.DoWork
        ' Runs on the worker thread. Each domain found is created as a group if absent, flagged as
        ' a domain and given port "5900"; an exception here reaches RunWorkerCompleted as e.Error.
        Dim doms As New ArrayList
        domains = MasterBrowseList.GetDomains()

        doms.AddRange(domains)
        If doms.Count > 0 Then
            Dim i As Integer
            For i = 0 To doms.Count - 1
                If Not GroupSettings.GroupExists(doms(i)) Then
                    GroupSettings.AddGroup(doms(i))
                End If
                GroupSettings.IsDomain(doms(i)) = True
                GroupSettings.PortNum(doms(i)) = "5900"
            Next
        End If
        ' The completed handler does not read this result; it reloads the domain list from PS
        ' instead.
        e.Result = doms
    End Sub

    'End of Sub 
    Private Sub DomainFiller_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DomainFiller.RunWorkerCompleted
        Cursor.Current = Cursors.Default
        ' A failed browse (no NetBIOS browser to ask) is logged; the tree shows the stored domains.
        If e.Error IsNot Nothing Then DW("Discovering networks failed: " & e.Error.Message)
        ' Called even after an error, so the tree still shows the domains already stored.
        FillDomains()
    End Sub

    'End of Sub 
    Private Sub FillDomains()
        ' Rebuilds the children of the second root from PS. With an empty list the existing nodes
        ' are left as they are, rather than being cleared.
        DW("Filling Domains")
        Dim x As Integer
        Dim doms As New ArrayList
        doms = PS.GetDomains
        If doms.Count > 0 Then
            Me.GroupsTree.Nodes(1).Nodes.Clear()
            Dim n As System.Windows.Forms.TreeNode
            Try
                For x = 0 To doms.Count - 1
                    Try
                        n = New System.Windows.Forms.TreeNode
                        n.Text = doms(x)
                        ' The same icon index is used for the normal and selected states, so a
                        ' domain node keeps its picture when clicked.
                        n.ImageIndex = 3
                        n.SelectedImageIndex = 3
                        ' Each domain node carries the domain context menu, so its Network items
                        ' apply to the node under the cursor.
                        n.ContextMenuStrip = DomainsMenuStrip
                        Me.GroupsTree.Nodes(1).Nodes.Add(n)
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
            ' Expanded so the freshly added domains are visible straight away.
            Me.GroupsTree.Nodes.Item(1).Expand()
        End If
    End Sub

    'End of Sub 
    Private Sub mnuenumDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Network1.Click
        ' The menu command runs the same discovery as double-clicking "My Network Places".
        EnumNetworks()
    End Sub

    'End of Sub 
    Private Sub EnumNetworks()
        Form.CheckForIllegalCrossThreadCalls = False
        DomainFiller = New System.ComponentModel.BackgroundWorker
        If Not DomainFiller.IsBusy Then
            Cursor.Current = Cursors.WaitCursor
            DomainFiller.RunWorkerAsync()
        End If

    End Sub
    Private Sub DomainEnum_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DomainEnum.DoWork
        ' The argument is the domain name. An empty name skips all work and the result is the
        ' empty string.
        Dim DomainToEnumerate As String = CType(e.Argument, String)

        DW("Enumerating " & DomainToEnumerate)

        If DomainToEnumerate <> "" Then

            ' The domain's stored setting decides the source: a directory query for Active
            ' Directory domains, otherwise the network browse list.
            Dim active = GroupSettings.IsActiveDirectory(DomainToEnumerate)
            If active = True Then

                Dim adComputers As New ArrayList
                EnumAD = New clsActiveDirectory
                adComputers = EnumAD.GetComputers(DomainToEnumerate)
                Dim i As Integer
                Try
                    For i = 0 To adComputers.Count
                        Dim lvi As ListViewItem = CType(adComputers(i), ListViewItem)
                        Dim comp As String = lvi.Text
                        Dim client As New ClientSettings
                        Dim IP As String
                        ' Each directory result is a ListViewItem holding the computer name, with
                        ' the IP in sub-item 1 and the comment in sub-item 2.
                        IP = lvi.SubItems(1).Text
                        Dim Comments As String = lvi.SubItems(2).Text
                        If lvi.SubItems(2).Text <> "" Then
                            ' Blank comments are not written, so a comment that is already stored
                            ' is kept.
                            gComputer.Comments(comp, DomainToEnumerate) = lvi.SubItems(2).Text
                        End If
                        gComputer.IPAddress(comp, DomainToEnumerate) = IP
                        gComputer.PortNum(comp, DomainToEnumerate) = "5900"

                    Next
                Catch ex As Exception

                End Try


            ElseIf active = False Then

                Dim ms As MasterBrowseList.MACHINE()

                ms = MasterBrowseList.GetMasterBrowseList(DomainToEnumerate)

                ' When EnumeratingDomain has been cleared in the meantime, the worker stops
                ' without storing anything and leaves e.Result empty.
                If EnumeratingDomain = "" Then Exit Sub
                Dim i As Integer
                For i = 0 To UBound(ms)
                    If e.Cancel = True Then Exit Sub
                    Dim comp As String = ms(i).Name
                    Dim client As New ClientSettings
                    Dim IP As String
                    ' Entries with no name are skipped. Each named machine is resolved to an IP,
                    ' then its comment (when not blank), IP and port "5900" are stored under the
                    ' domain.
                    If comp <> "" Then
                        Dim x As New Selrolio.CoolStuff
                        IP = Selrolio.CoolStuff.ResolveToIP(comp)
                        Dim Comments As String = ms(i).Comment
                        If ms(i).Comment <> "" Then
                            client.Comments(comp, DomainToEnumerate) = ms(i).Comment
                        End If
                        client.IPAddress(comp, DomainToEnumerate) = IP
                        client.PortNum(comp, DomainToEnumerate) = "5900"

                    End If
                Next
            End If
        End If
        ' The domain name is passed to RunWorkerCompleted.
        e.Result = DomainToEnumerate
    End Sub
    ''' <summary>
    ''' Refills lstClients from the computer names stored for the domain, with the IP as the second
    ''' column and icon 0. BeginUpdate/EndUpdate make the list redraw once instead of once per item.
    ''' </summary>
    Private Sub FillNetworkItem(ByVal DomainName As String)
        Dim comps As New ArrayList
        comps = GroupSettings.GetComputerNames(DomainName)
        lstClients.BeginUpdate()
        lstClients.Items.Clear()
        Dim i As Integer
        Try
            For i = 0 To comps.Count - 1
                Dim lvi As New ListViewItem
                ' A computer whose entry fails is left out and the rest are still added.
                Try
                    lvi.Text = comps(i)
                    lvi.SubItems.Add(gComputer.IPAddress(comps(i), DomainName))
                    lvi.ImageIndex = 0
                    lstClients.Items.Add(lvi)
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try
        lstClients.EndUpdate()
    End Sub

    'End of SUb
    Private Sub DomainEnum_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DomainEnum.RunWorkerCompleted
        ' Clearing EnumeratingDomain ends the wait cursor that AfterSelect shows for this domain.
        ' ShouldRefresh asks for the list to be reloaded.
        EnumeratingDomain = ""
        lstClients.UseWaitCursor = False
        sp1.Text = ""
        Me.ShouldRefresh = True
    End Sub

    Private Sub mnuDomainProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Network2.Click
        ' Opens the properties form only when a domain node is selected, passing False as
        ' EditGroup's second argument.
        If DomainSelected() Then
            GroupPropertiesForm = New frmGroupProperties
            Dim group As String = SelectedGroup
            GroupPropertiesForm.EditGroup(group, False)
            GroupPropertiesForm.Show()
        End If

    End Sub

    'End of Sub 
#End Region
    Private Sub m_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File3.Click
        Me.Close()
    End Sub
    Private Sub NewManagementGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File2.Click
        ' Opens the properties form without calling EditGroup first.
        GroupPropertiesForm = New frmGroupProperties
        GroupPropertiesForm.Show()
    End Sub

#Region "Change View"
    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles View1.Click _
    , View2.Click, View4.Click, View3.Click
        ' The four view items are told apart by their trimmed captions; an unknown caption leaves
        ' the view as it is, but it is still saved and checked.
        Dim tag As String = Trim(sender.text)
        If tag = "Large Icons" Then
            Me.lstClients.View = View.LargeIcon
        ElseIf tag = "Small Icons" Then
            Me.lstClients.View = View.SmallIcon
        ElseIf tag = "List" Then
            Me.lstClients.View = View.List
        ElseIf tag = "Details" Then
            Me.lstClients.View = View.Details
        End If
        ' Converting the View enum to String stores its numeric value, for example "1" for
        ' Details.
        PS.LastView = CType(Me.lstClients.View, String)
        Me.CheckMenu(CType(sender, ToolStripMenuItem))


    End Sub
    ''' <summary>
    ''' Unchecks all four view items and then checks only the clicked one, so they act as a single
    ''' choice.
    ''' </summary>
    Private Sub CheckMenu(ByRef e As ToolStripMenuItem)
        View1.Checked = False
        View2.Checked = False
        View3.Checked = False
        View4.Checked = False
        e.Checked = True
    End Sub
    Private Sub FTPPort21ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients3_8.Click
        Try
            Dim Computer As String() = GetSelectedComputers(False)
            System.Diagnostics.Process.Start("ftp://" & Computer(0))
        Catch ex As Exception

        End Try
    End Sub

#End Region
    Private Sub TabsMenuStrip_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabsMenuStrip.Opening
        ' The selected tab is identified by its AccessibleDescription. "main" hides all four
        ' items, "thumbnails" shows only Tabs3, and any other tab shows all four.
        Dim tabid As String = RightTab.Pages(RightTab.SelectedIndex).AccessibleDescription
        If tabid = "main" Then
            Tabs3.Visible = False
            Tabs2.Visible = False
            Tabs1.Visible = False
            Tabs4.Visible = False
        ElseIf tabid = "thumbnails" Then
            Tabs3.Visible = True
            Tabs2.Visible = False
            Tabs1.Visible = False
            Tabs4.Visible = False
        Else
            Tabs3.Visible = True
            Tabs2.Visible = True
            Tabs1.Visible = True
            Tabs4.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Selects a group by its text among the first root's children and reloads the client list; any
    ''' failure is ignored.
    ''' </summary>
    Private Sub SelectGroup(ByVal GroupName As String)
        Try
            Dim i As Integer
            Dim position As Integer
            For i = 0 To GroupsTree.Nodes(0).Nodes.Count - 1
                If GroupsTree.Nodes(0).Nodes(i).Text = GroupName Then
                    position = i
                    Exit For
                End If
            Next
            Me.GroupsTree.SelectedNode = Me.GroupsTree.Nodes(0).Nodes(position)
            SelectedGroup = GroupName
            Me.RefreshClients()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub EditScriptsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ScriptEditForm = New frmEditScripts
        ScriptEditForm.Show()
    End Sub

    ''' <summary>
    ''' Saves the window size and state first, converting the state enum to its number as text (for
    ''' example "2" when maximized).
    ''' </summary>
    Private Sub CleanTempTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles CleanTempTimer.Elapsed
        Try
            PS.Window_Height = Me.Size.Height
            PS.Window_Width = Me.Size.Width
            PS.MainForm_WindowState = CType(Me.WindowState, String)
        Catch ex As Exception

        End Try
        Dim dir As New DirectoryInfo(Application.StartupPath)
        Dim fi As FileInfo()
        Dim i As Integer
        fi = dir.GetFiles
        Try
            For i = 0 To UBound(fi)
                Try
                    ' The extension is lower-cased so that ".CMD" and ".cmd" both match. Each
                    ' delete has its own Try, so a locked file is skipped and the rest are still
                    ' removed.
                    If LCase(fi(i).Extension) = ".bat" Or LCase(fi(i).Extension) = ".cmd" Or LCase(fi(i).Extension) = ".tmp" Then
                        fi(i).Delete()
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        If Directory.Exists("c:\temp") Then
            dir = New DirectoryInfo("c:\temp")
            ' Only *.cmd files are listed here, so the .bat and .tmp tests below never see other
            ' files from this folder.
            fi = dir.GetFiles("*.cmd")

            Try
                For i = 0 To UBound(fi)
                    Try
                        If LCase(fi(i).Extension) = ".bat" Or LCase(fi(i).Extension) = ".cmd" Or LCase(fi(i).Extension) = ".tmp" Then
                            fi(i).Delete()
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        End If

        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ResolveMACToIPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResolveMACToIPToolStripMenuItem.Click
        Dim mf As New frmResolveMac
        mf.Show()
    End Sub
    Private Sub ViewInstalledSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients2_4.Click
        ' Opens one installed-programs window for each selected computer, using the credentials
        ' stored for that computer in the current group.
        Dim thecomputers As String() = GetSelectedComputers(True)
        Dim i As Integer
        Try
            For i = 0 To UBound(thecomputers)
                Dim thecomputer As String = thecomputers(i)
                Dim nc As String() = GetUserName(SelectedGroup, thecomputer)
                Dim pass, user As String
                ' When the credential array has no user or password entry, that value stays
                ' Nothing and the window still opens.
                Try
                    user = nc(0)
                Catch ex As Exception

                End Try
                Try
                    pass = nc(1)
                Catch ex As Exception

                End Try
                ' Blank computer names are skipped.
                If thecomputers(i) <> "" Then
                    Dim rp As New frmRemotePrograms(thecomputers(i), user, pass)
                    rp.Show()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CustomCommandsEditor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomCommandsEditor.Disposed
        ' When the editor closes, the command list and the scripts menu are rebuilt so that edits
        ' made in it appear.
        Me.FillCommands()
        Me.FillScriptsMenu()
    End Sub

    Private Sub ScriptEditForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScriptEditForm.Disposed
        ' Same refresh as for the custom commands editor.
        Me.FillCommands()
        Me.FillScriptsMenu()
    End Sub

    'End of Sub 
    Private Sub VNCScanOnTheWebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help2.Click
        Process.Start("http://www.vendor.example/vncscan")
    End Sub

    Private Sub VNCScanForumAndBlogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.vendor.example/forums")
    End Sub

#Region "Push VNC To Computer..."
    Private Sub DeployVNCToGroup()
        ' Sends to every computer in lstClients, not just the selected ones. PS.Flush is called
        ' before PushPath is read.
        Dim sendList As New ArrayList
        PS.Flush()
        ' A blank push path, or one naming a file that does not exist, shows message msg24 and
        ' stops.
        If PS.PushPath = "" Or System.IO.File.Exists(PS.PushPath) = False Then
            MsgBox(GetLang("msg24"))
            Exit Sub
        End If
        Try
            ' Only the first tab (the client list) builds a send list; other tabs do nothing.
            Select Case Me.RightTab.SelectedIndex
                Case 0
                    If lstClients.Items.Count > 0 Then
                        Dim max As Integer = lstClients.Items.Count - 1
                        Dim i As Integer
                        For i = 0 To max
                            ' Items with an empty second column are skipped. ShouldUseIP decides
                            ' whether the IP column or the computer name is sent.
                            If lstClients.Items(i).SubItems(1).Text <> "" Then
                                If ShouldUseIP(lstClients.Items(i).Text, SelectedGroup) = True Then
                                    sendList.Add(lstClients.Items(i).SubItems(1).Text)
                                Else
                                    sendList.Add(lstClients.Items(i).Text)
                                End If
                            End If
                        Next

                        ' The deployment form is opened only when the list has items, and its
                        ' StatusText events are routed to DeployText.
                        mf = New frmDeployVNC(sendList, "", SelectedGroup)
                        AddHandler mf.StatusText, AddressOf Me.DeployText
                        mf.Show()
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DeployVNCToComputers()
        ' Restarting the cleanup timer at 300000 ms (five minutes) moves the next deletion of
        ' .bat, .cmd and .tmp files at least five minutes past this deployment.
        CleanTempTimer.Stop()
        CleanTempTimer.Interval = 300000
        CleanTempTimer.Start()
        PushPath = PS.PushPath
        Dim sendList As New ArrayList
        If PushPath = "" Or System.IO.File.Exists(PushPath) = False Then
            MsgBox(GetLang("msg24"))
            Exit Sub
        End If

        Try
            Select Case Me.RightTab.SelectedIndex
                Case 0
                    ' Same filtering as DeployVNCToGroup, but only over the selected items.
                    If lstClients.SelectedItems.Count > 0 Then
                        Dim max As Integer = lstClients.SelectedItems.Count - 1
                        Dim i As Integer
                        For i = 0 To max
                            If lstClients.SelectedItems(i).SubItems(1).Text <> "" Then
                                If ShouldUseIP(lstClients.SelectedItems(i).Text, SelectedGroup) = True Then
                                    sendList.Add(lstClients.SelectedItems(i).SubItems(1).Text)
                                Else
                                    sendList.Add(lstClients.SelectedItems(i).Text)
                                End If
                            End If
                        Next
                    End If
            End Select
        Catch ex As Exception

        End Try

        ' Unlike the group version, the form is opened even when no computer qualified, in which
        ' case it gets an empty list.
        mf = New frmDeployVNC(sendList, "", SelectedGroup)
        AddHandler mf.StatusText, AddressOf Me.DeployText
        mf.Show()

    End Sub
#End Region

    Private Sub TasksBox_Collapsed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The expanded or collapsed state of the task panels is written to the settings.
        PS.TasksExpanded = False
    End Sub

    Private Sub TasksBox_Expanded(ByVal sender As Object, ByVal e As System.EventArgs)
        PS.TasksExpanded = True
    End Sub

    Private Sub tskQuickConnect_Collapsed(ByVal sender As Object, ByVal e As System.EventArgs)
        PS.QuickConnectExpanded = False
    End Sub
End Class
