' Thumbnail-tab menu handlers and other main-window event handlers. The thumbnail handlers gather
' the selected computers, read screenshot and archive folders from INI files, look up and encrypt
' each computer's credentials, and pass everything to a clsThumbNail.ThumbnailContainer hosted on
' a RightTab page marked with AccessibleDescription "thumbnails". The other handlers cover window
' opacity, the VNC deployment timer, search, launching Computer Management, and saving in-place
' list edits back per host and group through the Set...COM calls.
Imports System.IO
Imports System.IO.File
Imports System.Net.Sockets
Imports System.Management
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Diagnostics.Process
Imports System.Net.NetworkInformation
Imports System.Environment
Imports ColumnHeader = System.Windows.Forms.ColumnHeader
Imports NCI.Windows.Controls
Imports System.Xml
Imports System.IO.Path
Imports System.Xml.XPath
Imports System.Collections.ArrayList
Imports System.Timers

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the selected computers to an existing thumbnail page whose text equals the clicked menu
    ''' item's text. That text also names the page's settings file tm_&lt;name&gt;.ini, which
    ''' supplies the screenshot and archive folders.
    ''' </summary>
    Private Sub AddToExistingTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim path As String
        Dim listofselectedcomputers As New ArrayList
        ' The list's items are cast to lComputer below, so SelectedComputers is expected to return
        ' only lComputer objects.
        listofselectedcomputers = SelectedComputers(False)
        Dim selectedcomputercount As Integer = 0
        ' Counts the matching thumbnail pages handled so far, starting at 0.
        Dim tabcounter As Integer = 0
        Dim activetabconfigfile As String
        Dim clsTN As clsThumbNail.ThumbnailContainer
        Dim arch As String
        Dim thumbPage As PureComponents.EntrySet.Controls.TabPage
        ' Every page is checked, so pages marked "thumbnails" whose text matches the item all
        ' receive the computers.
        For Each thumbPage In RightTab.Pages
            If thumbPage.AccessibleDescription = "thumbnails" And thumbPage.Text = sender.text Then

                activetabconfigfile = System.Windows.Forms.Application.StartupPath & "\tm_" & sender.text & ".ini"
                Dim thumbloc As String
                Try
                    ' A missing key returns the empty default. If the read throws, thumbloc and
                    ' arch stay Nothing and are passed on as they are.
                    thumbloc = ini2.INIRead(activetabconfigfile, "Settings", "TempFiles", "")
                    arch = ini2.INIRead(activetabconfigfile, "Settings", "Archives", "")
                Catch ex As Exception
                End Try

                Dim info() As String

                Dim uname As String
                Dim pword As String
                Try
                    ' selectedcomputercount is still 0 here, so credentials come from the first
                    ' selected computer only. The same uname and pword are then used for every
                    ' computer in the loop below. An empty selection throws here, and the
                    ' exception is swallowed.
                    info = GetUserName(SelectedGroup, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).HostName)
                    uname = info(0)
                    pword = info(1)
                Catch ex As Exception

                End Try

                Try

                    ' VB compares Nothing equal to "", so if the lookup above failed the password
                    ' is left as it is and not encrypted.
                    If uname <> "" Then
                        ' The key is the user name with backslashes removed. For example,
                        ' "CORP\bob" gives the key "CORPbob".
                        pword = Encrypt(pword, Strings.Replace(uname, "\", ""))
                    End If

                Catch ex As Exception

                End Try


                Try

                    ' One Try wraps the whole loop, so an exception on one computer stops the rest
                    ' from being added.
                    For selectedcomputercount = 0 To listofselectedcomputers.Count - 1
                        ' Assumes the thumbnail container is the page's first control, as the
                        ' new-tab handlers arrange. The trailing True, True flags differ from the
                        ' new-tab menu handler's True, False.
                        CType(thumbPage.Controls(0), clsThumbNail.ThumbnailContainer).AddComputer(CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).Address, SelectedGroup, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).HostName, uname, pword, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).Comment, True, True, thumbloc, arch)

                    Next selectedcomputercount

                Catch ex As Exception

                End Try

                Try

                    ' Selects the index given by the match count, not by the page's own position
                    ' in RightTab.Pages. An out-of-range index is caught and ignored.
                    RightTab.SelectedIndex = tabcounter
                Catch ex As Exception

                End Try
                tabcounter = tabcounter + 1
            End If
        Next
    End Sub


    ''' <summary>
    ''' Prompts for a tab name and builds a new thumbnail page for the selected computers. Its
    ''' screenshot and archive folders come from tmpshots.ini, not from a per-tab INI.
    ''' </summary>
    Private Sub AddToANewTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToANewTabToolStripMenuItem.Click
        Dim archpath As String
        Dim n As New dlgGetTabName
        Dim listofselectedcomputers As New ArrayList
        listofselectedcomputers = SelectedComputers(False)
        Dim selectedcomputercount As Integer = 0
        Dim thumbloc As String
        Try
            ' Read before the dialog is shown, so these values are fetched even if the user
            ' cancels.
            thumbloc = ini2.INIRead(System.Windows.Forms.Application.StartupPath & "\tmpshots.ini", "Location", "Path", "")
            archpath = ini2.INIRead(System.Windows.Forms.Application.StartupPath & "\tmpshots.ini", "Archives", "Path", "")
        Catch ex As Exception
        End Try
        If n.ShowDialog() = DialogResult.OK Then
            Dim sTabName As String = n.NewTabName
            ' An empty name ends the handler without creating anything.
            If sTabName <> "" Then
                Dim name As New PureComponents.EntrySet.Controls.TabPage()
                name.Text = sTabName
                name.AccessibleDescription = "thumbnails"

                Dim loadxmlfile As Boolean = False
                ' Saved thumbnails for a tab are kept in tm_<name>.xml next to the executable.
                ' Reusing an existing name asks whether to keep that data.
                If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\tm_" & sTabName & ".xml") Then
                    If MsgBox("Saved data was found for a tab with that name." & _
                    "  Would you like to load all of the pre-existing thumbnails along with this new one or just start from scratch?" & _
                    "  Click YES to use the existing thumbnails or click NO to just start from scratch with this new one.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Try
                            ' Choosing No deletes the saved file, so the old thumbnails are gone
                            ' for good. A failed delete is ignored, and the tab still starts empty
                            ' because loadxmlfile stays False.
                            IO.File.Delete(System.Windows.Forms.Application.StartupPath & "\tm_" & sTabName & ".xml")
                        Catch ex As Exception

                        End Try
                        loadxmlfile = False
                    Else
                        loadxmlfile = True
                    End If
                End If

                Try
                    ' Event handlers are attached before loading or adding computers, so the
                    ' container's Connect, GotoComputer and ShouldClose events go to this form
                    ' from the start.
                    Dim tn As New clsThumbNail.ThumbnailContainer(True, sTabName, False, "")

                    AddHandler tn.Connect, AddressOf TnConnect
                    AddHandler tn.GotoComputer, AddressOf tbGotoComputer
                    AddHandler tn.ShouldClose, AddressOf CloseThumbnailTab
                    If loadxmlfile = True Then
                        ' Saved thumbnails load first; the selected computers are then added on
                        ' top of them.
                        tn.LoadThumbnails()
                    End If

                    For selectedcomputercount = 0 To listofselectedcomputers.Count - 1


                        ' Unlike the existing-tab handler, credentials are looked up for each
                        ' computer. This call sits outside an inner Try, so an exception here goes
                        ' to the outer handler.
                        Dim info() As String = GetUserName(SelectedGroup, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).HostName)

                        Dim uname As String
                        Dim pword As String
                        Try
                            ' If GetUserName returned an array with fewer than two entries, the
                            ' index error is swallowed. uname or pword then stay Nothing.
                            uname = info(0)
                            pword = info(1)
                        Catch ex As Exception

                        End Try

                        Try

                            If uname <> "" Then
                                pword = Encrypt(pword, Strings.Replace(uname, "\", ""))
                            End If

                        Catch ex As Exception

                        End Try

                        ' Any exception in this loop jumps to the outer Catch before the page is
                        ' added. The user then sees the exception text, and no tab appears.
                        tn.AddComputer(CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).Address, SelectedGroup, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).HostName, uname, pword, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).Comment, True, False, thumbloc, archpath)

                    Next selectedcomputercount
                    ' The container is the page's only control, which is what
                    ' AddToExistingTab_Click relies on when it reads Controls(0).
                    name.Controls.Add(tn)
                    name.Controls.Item(0).Dock = DockStyle.Fill
                    RightTab.Pages.Add(name)

                    Try
                        ' The page was just appended, so the last index selects it.
                        RightTab.SelectedIndex = RightTab.Pages.Count - 1
                    Catch ex As Exception

                    End Try


                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as AddToANewTabToolStripMenuItem_Click. It differs only in passing True as
    ''' AddComputer's eighth argument instead of False.
    ''' </summary>
    Private Sub th_NewTab()
        Dim archpath As String
        Dim n As New dlgGetTabName
        Dim listofselectedcomputers As New ArrayList
        listofselectedcomputers = SelectedComputers(False)
        Dim selectedcomputercount As Integer = 0
        Dim thumbloc As String
        Try
            thumbloc = ini2.INIRead(System.Windows.Forms.Application.StartupPath & "\tmpshots.ini", "Location", "Path", "")
            archpath = ini2.INIRead(System.Windows.Forms.Application.StartupPath & "\tmpshots.ini", "Archives", "Path", "")
        Catch ex As Exception
        End Try
        If n.ShowDialog() = DialogResult.OK Then
            Dim sTabName As String = n.NewTabName
            If sTabName <> "" Then
                Dim name As New PureComponents.EntrySet.Controls.TabPage()
                name.Text = sTabName
                name.AccessibleDescription = "thumbnails"

                Dim loadxmlfile As Boolean = False
                If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\tm_" & sTabName & ".xml") Then
                    If MsgBox("Saved data was found for a tab with that name." & _
                    "  Would you like to load all of the pre-existing thumbnails along with this new one or just start from scratch?" & _
                    "  Click YES to use the existing thumbnails or click NO to just start from scratch with this new one.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Try
                            IO.File.Delete(System.Windows.Forms.Application.StartupPath & "\tm_" & sTabName & ".xml")
                        Catch ex As Exception

                        End Try
                        loadxmlfile = False
                    Else
                        loadxmlfile = True
                    End If
                End If

                Try
                    Dim tn As New clsThumbNail.ThumbnailContainer(True, sTabName, False, "")

                    AddHandler tn.Connect, AddressOf TnConnect
                    AddHandler tn.GotoComputer, AddressOf tbGotoComputer
                    AddHandler tn.ShouldClose, AddressOf CloseThumbnailTab
                    If loadxmlfile = True Then
                        tn.LoadThumbnails()
                    End If

                    For selectedcomputercount = 0 To listofselectedcomputers.Count - 1


                        Dim info() As String = GetUserName(SelectedGroup, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).HostName)

                        Dim uname As String
                        Dim pword As String
                        Try
                            uname = info(0)
                            pword = info(1)
                        Catch ex As Exception

                        End Try

                        Try

                            If uname <> "" Then
                                pword = Encrypt(pword, Strings.Replace(uname, "\", ""))
                            End If

                        Catch ex As Exception

                        End Try

                        ' Here the eighth argument is True, where the menu handler passes False.
                        tn.AddComputer(CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).Address, SelectedGroup, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).HostName, uname, pword, CType(listofselectedcomputers.Item(selectedcomputercount), lComputer).Comment, True, True, thumbloc, archpath)

                    Next selectedcomputercount
                    name.Controls.Add(tn)
                    name.Controls.Item(0).Dock = DockStyle.Fill
                    RightTab.Pages.Add(name)

                    Try
                        RightTab.SelectedIndex = RightTab.Pages.Count - 1
                    Catch ex As Exception

                    End Try


                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If

        End If

    End Sub
    ''' <summary>
    ''' Handles the container's GotoComputer event. The event supplies host then group, while
    ''' SelectComputer takes group then host.
    ''' </summary>
    Private Sub tbGotoComputer(ByVal HostName As String, ByVal GroupName As String)
        SelectComputer(GroupName, HostName)
    End Sub
    ''' <summary>
    ''' Handles the container's Connect event by opening a VNC session to the host in the given
    ''' group, with both leading flags False.
    ''' </summary>
    Private Sub TnConnect(ByVal Hostname As String, ByVal GroupName As String)

        ConnectToVNC(False, False, Hostname, GroupName)
    End Sub

    Private Sub Level1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Level1ToolStripMenuItem.Click
        ' The four Level menu items set the form's opacity to 100%, 75%, 50% and 25%.
        Opacity = 1
    End Sub

    Private Sub Level2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Level2ToolStripMenuItem.Click
        Opacity = 0.75
    End Sub

    Private Sub Level3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Level3ToolStripMenuItem.Click
        Opacity = 0.5
    End Sub

    Private Sub Level4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Level4ToolStripMenuItem.Click
        Opacity = 0.25
    End Sub
    Private Sub tmrClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClock.Tick
        ' List view settings are saved on every tick, so tmrClock's interval sets how often this
        ' happens.
        SaveListViewSettings()
    End Sub
    Private Sub cmdAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click creates a new properties window and replaces the form-level reference, so
        ' earlier windows stay open but are no longer referenced by the field.
        GroupPropertiesForm = New frmGroupProperties()
        GroupPropertiesForm.Show()
    End Sub

    Private Sub cmdScanSelectedGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A scan needs both a selected group and a non-empty group name.
        If GroupSelected() Then
            If SelectedGroup <> "" Then
                StartScan(True, SelectedGroup)
            End If
        End If
    End Sub
    Private Sub cmdDeployVNC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdVNCDeployment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients1_1.Click

        ' Stopping and starting again resets the countdown, so CleanTempTimer fires 300000 ms (5
        ' minutes) after the most recent deployment click.
        CleanTempTimer.Stop()
        CleanTempTimer.Interval = 300000 '5 min
        CleanTempTimer.Start()

        ' Deploys to the highlighted computers if any are selected. With no selection it deploys
        ' to the whole group.
        If (lstClients.SelectedItems.Count > 0) Then
            DeployVNCToComputers()
        Else
            DeployVNCToGroup()
        End If
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchResultsForm = New frmSearchResults()

        SearchResultsForm.Show()
    End Sub

    ''' <summary>
    ''' Passes the search text as both arguments, whereas pressing Enter in the search box uses the
    ''' one-argument Search.
    ''' </summary>
    Private Sub cmdSearch2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch2.Click
        Dim SearchText As String = txtSearch.Text

        If SearchText <> "" Then
            SearchResultsForm = New frmSearchResults()
            SearchResultsForm.Search(SearchText, SearchText)
        End If
    End Sub

    Private Sub txtSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        ' Only Enter starts a search. A new results form is created for each search.
        If e.KeyCode = Keys.Enter Then
            Dim SearchText As String = txtSearch.Text

            If SearchText <> "" Then
                SearchResultsForm = New frmSearchResults()
                SearchResultsForm.Search(SearchText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the Computer Management console for each selected computer that answers sPing.
    ''' </summary>
    Private Sub Clients9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients9.Click

        Dim clients() As String = GetSelectedComputers(True)
        Dim client As String
        Try

            ' If GetSelectedComputers returned Nothing, the Length check throws and the outer
            ' Catch swallows it.
            If clients.Length > 0 Then
                For i As Integer = 0 To UBound(clients)

                    If clients(i) <> "" Then
                        client = clients(i)

                        If sPing(client) Then
                            Dim compMgmtPath As String
                            compMgmtPath = System.Environment.SystemDirectory & "\compmgmt.msc"
                            ' The console file must exist in the system directory. Host names
                            ' containing a space or a double quote are skipped, because they would
                            ' split or break the /computer= argument built below.
                            If File.Exists(compMgmtPath) AndAlso client.IndexOfAny(New Char() {" "c, """"c}) < 0 Then

                                DW("mmc.exe " & compMgmtPath & " /s /computer=" & client)

                                Dim mmcProcess As New System.Diagnostics.Process

                                ' Example: for host PC01 the arguments are
                                ' "<SystemDirectory>\compmgmt.msc /s /computer=PC01".
                                Dim mmcStartInfo As New ProcessStartInfo("mmc.exe", compMgmtPath & " /s /computer=" & client)
                                ' Shell execution lets mmc.exe be found by name; the console
                                ' window is shown.
                                mmcStartInfo.UseShellExecute = True
                                mmcStartInfo.WindowStyle = ProcessWindowStyle.Normal
                                mmcStartInfo.WorkingDirectory = System.Environment.SystemDirectory.ToString
                                mmcProcess.StartInfo = mmcStartInfo
                                ' Processes are started one after another in the loop. An
                                ' exception from any of them ends the loop through the outer
                                ' Catch, so the remaining computers are not processed.
                                mmcProcess.Start()
                            End If

                        End If

                    End If


                Next
            End If


        Catch ex As Exception

        End Try


    End Sub


    Private Sub ToolBox_RegionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub cmdAddComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' `And` does not short-circuit, so GroupSelected() runs even when SelectedGroup is empty.
        If SelectedGroup <> "" And GroupSelected() Then

            ' The wait cursor is not reset in this handler.
            Me.Cursor = Cursors.WaitCursor
            ComputerPropertiesForm = New frmComputerProperties()
            ComputerPropertiesForm.init("", SelectedGroup)
            ComputerPropertiesForm.Show()
        Else
            MsgBox("You must first have a group selected before adding computers.", MsgBoxStyle.Information, "Problem adding a new computer")
        End If


    End Sub
    Private Sub DiscoverNetworksToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscoverNetworksToolStripMenuItem.Click
        EnumNetworks()
    End Sub

    Private Sub lstClients_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstClients.SelectedIndexChanged
        ' The flag is only set here. Whatever reads it decides when to act on the new selection.
        SelectedClientChanged = True
        Try
            SP5.Text = lstClients.SelectedItems.Count & " items selected"
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves an in-place edit of a client list cell to the record for that host in the selected
    ''' group. The hostname in column 0 (Item.Text) is the key.
    ''' </summary>
    Private Sub lstClients_SubItemEndEditing(ByVal sender As Object, ByVal e As ListViewEx.SubItemEndEditingEventArgs) Handles lstClients.SubItemEndEditing

        ' Nothing is saved when a domain rather than a group is selected, so the edited text stays
        ' only on screen.
        If DomainSelected() Then
            Exit Sub
        End If
        Select Case (CType(e, ListViewEx.SubItemEventArgs)).SubItem
            ' Hostname edits are not saved, since the hostname is the key that every other column
            ' uses.
            Case 0  'Hostname
            Case 1  'Address
                If e.DisplayText <> "" Then
                    ' An address is saved only if it is non-empty and passes IsValidIP. Otherwise
                    ' the edit is not written back.
                    If IsValidIP(e.DisplayText) Then
                        If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                            SetIPAddressCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                        End If
                    End If
                End If
            Case 2  'Found VNC
                If e.DisplayText <> "" Then
                    Try

                        If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                            SetFoundVNCCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                        End If
                    Catch ex As Exception

                    End Try

                Else
                    ' Clearing the Found VNC cell shows "False" instead, and nothing is saved.
                    e.DisplayText = "False"
                End If
            Case 3  'HASRDP
                If e.DisplayText <> "" Then
                    Try

                        If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                            SetHasRDPCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    ' Clearing the HasRDP cell likewise shows "False" without saving.
                    e.DisplayText = "False"
                End If
            Case 4  'Online
                If e.DisplayText <> "" Then
                    If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                        SetOnlineCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                    End If
                End If
            Case 5 'LastUser
                If e.DisplayText <> "" Then
                    If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                        SetLastUserCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                    End If
                End If
            Case 6 'Comments
                If e.DisplayText <> "" Then
                    ' Empty comment text is not saved. Unlike the other columns, there is no
                    ' hostname check before saving.
                    SetCommentsCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If
            Case 7 'LastPolled
                ' Columns 7 to 12 are saved even when the edited text is empty, as long as the row
                ' has a hostname.
                If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                    SetLastPolledCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If
            Case 8 'LastAccess
                If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                    SetLastAccessCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If
            Case 9 'Lastup
                If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                    SetLastUpCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If
            Case 10 'VNCVersion
                If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                    SetVNCVersionCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If
            Case 11 'User
                If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                    SetUserCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If
            Case 12 'Location
                If CType(e, ListViewEx.SubItemEventArgs).Item.Text <> "" Then
                    SetLocationCOM(CType(e, ListViewEx.SubItemEventArgs).Item.Text, SelectedGroup, e.DisplayText)
                End If

        End Select

    End Sub


    Private Sub ToolStripDropDownButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lnkNewGroup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub lnkNewComputers_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Opens the computer properties form for a new computer in the selected group. Unlike
        ' cmdAddComputer_Click, there is no GroupSelected() check, and an empty group does nothing
        ' without any message.
        If SelectedGroup <> "" Then

            Me.Cursor = Cursors.WaitCursor
            ComputerPropertiesForm = New frmComputerProperties()
            ComputerPropertiesForm.init("", SelectedGroup)
            ComputerPropertiesForm.Show()
        End If

    End Sub

    Private Sub lnkNewDomain_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub mnuAddComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddComputer.Click

    End Sub


End Class
