' Fills the lstClients list view with the computers of one group, either from a DataSet row per
' computer (FillClientList with arguments) or from per-computer settings lookups
' (FillClientListThread). The threaded variant reads its group and sort order from the current
' thread's name, waits while a "<group>.lck" file exists in the startup folder, and stops as soon
' as SelectedGroup no longer matches the group it is loading. The shorter methods route through
' these: the parameterless FillClientList and RefreshClients use SelectedGroup and CurrentSort,
' and RefreshClients also syncs CurrentSort with the group's stored LastSort and restores the
' selected row afterwards.
Imports Microsoft.Win32
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports Microsoft.VisualBasic.Interaction


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one ListViewItem per row of the DataSet from clsClientListComputers. OrderBy is used
    ''' only in the logged error text, not to order rows. Each row is guarded on its own, so a bad
    ''' row is logged and skipped while the rest still load.
    ''' </summary>
    Public Sub FillClientList(ByVal OrderBy As String, ByVal MyGroup As String)



        Dim ShowStat As Boolean
        Dim CI As Boolean

        Try

            ShowStat = PS.ShowStatus
            CI = PS.UseCustomIcons


            Me.Cursor = Cursors.WaitCursor
            lstClients.LargeImageList = Me.LargeImageList
            lstClients.SmallImageList = Me.SmallImagelist
            ' Without status the state image list is detached, so items show no online or offline
            ' overlay.
            If ShowStat = False Then

                Try
                    lstClients.StateImageList = Nothing
                Catch ex As Exception

                End Try


            Else

                lstClients.StateImageList = Me.ImageList1

            End If


            Dim ClientsArray As New ArrayList
            Try


                Dim CLC As New clsClientListComputers(MyGroup)


                Dim ds As New DataSet()

                ds = CLC.GetComputersDS()
                Dim tb As DataTable = ds.Tables(0)

                lstClients.Cursor = Cursors.WaitCursor
                ' BeginUpdate suspends redrawing while the list is cleared and refilled; the
                ' matching EndUpdate comes after the context menu is chosen.
                lstClients.BeginUpdate()
                lstClients.Items.Clear()

                If tb.Rows.Count > 0 Then

                    For Each dr As DataRow In tb.Rows
                        Try
                            Dim lstii As New ListViewItem

                            Try
                                ' Val reads the leading number of the Icon text, so "3" or "3x"
                                ' give index 3 and "" gives 0; a value the list view rejects falls
                                ' back to icon 0.
                                lstii.ImageIndex = Val(dr("Icon").ToString())
                            Catch ex As Exception
                                lstii.ImageIndex = 0
                            End Try

                            If ShowStat = True Then
                                Try

                                    ' "True" gives state image 0 and "False" gives 1; text CBool
                                    ' cannot convert, such as "", throws and is treated as offline
                                    ' (1).
                                    If CBool(dr("Online").ToString()) = False Then

                                        lstii.StateImageIndex = 1

                                    Else
                                        lstii.StateImageIndex = 0
                                    End If

                                Catch ex As Exception
                                    lstii.StateImageIndex = 1
                                End Try
                            End If

                            lstii.Text = dr("HostName").ToString()
                            Try
                                lstii.SubItems.Add(dr("IPAddress").ToString())
                            Catch ex As Exception
                                lstii.SubItems.Add("0.0.0.0")
                            End Try

                            Try
                                If dr("FoundVNC").ToString() = "" Then
                                    lstii.SubItems.Add("False")
                                Else
                                    lstii.SubItems.Add(dr("FoundVNC").ToString())
                                End If
                            Catch ex As Exception
                                lstii.SubItems.Add("False")
                            End Try


                            Try
                                lstii.SubItems.Add(dr("HasRDP").ToString())
                            Catch ex As Exception
                                lstii.SubItems.Add("False")
                            End Try


                            Try
                                lstii.SubItems.Add(dr("Online").ToString())
                            Catch ex As Exception
                                lstii.SubItems.Add("False")
                            End Try


                            Try


                                ' These eight share one Try, so a failing column stops the rest of
                                ' them; the item is still added with fewer subitems and the error
                                ' is logged.
                                lstii.SubItems.Add(dr("LastUser").ToString())
                                lstii.SubItems.Add(dr("Comments").ToString())
                                lstii.SubItems.Add(dr("LastPolled").ToString())
                                lstii.SubItems.Add(dr("LastAccess").ToString())
                                lstii.SubItems.Add(dr("LastUp").ToString())
                                lstii.SubItems.Add(dr("VNCVersion").ToString())
                                lstii.SubItems.Add(dr("User").ToString())
                                lstii.SubItems.Add(dr("Location").ToString())
                            Catch ex As Exception
                                DW(ex.ToString())
                            End Try
                            Try
                                lstClients.Items.Add(lstii)
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                            DW("Error listing " & MyGroup & " ordered by " & OrderBy & " - " & ex.ToString())
                        End Try
                    Next
                End If
                ' Counts the table's rows, not the items actually added, so skipped rows are still
                ' included in the total.
                sp4.Text = MyGroup & " - " & tb.Rows.Count & " computers"
            Catch ex As Exception
                MsgBox(ex.ToString())
            End Try
            ' An empty list gets the blank-list menu, so item commands are only offered when there
            ' are items to act on.
            If lstClients.Items.Count > 0 Then
                lstClients.ContextMenuStrip = ClientsMenu
            Else
                lstClients.ContextMenuStrip = mnuBlankClients
            End If
            lstClients.EndUpdate()

        Catch ex As Exception
            DW("Error listing " & MyGroup & " ordered by " & OrderBy & " - " & ex.ToString())
        End Try
        lstClients.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs on a worker thread whose Name is "group|-|order", e.g. "Lab|-|2" gives MyGroup "Lab"
    ''' and OrderBy "2". Without the separator, reading Params(1) throws and is ignored, leaving the
    ''' whole name as the group and OrderBy empty.
    ''' </summary>
    Public Sub FillClientListThread()

        Dim OrderBy As String = ""
        Dim MyGroup As String = ""
        Dim Sort As String = ""
        Dim Params() As String
        Try
            Params = Split(System.Threading.Thread.CurrentThread.Name, "|-|")
            MyGroup = Params(0)
            OrderBy = Params(1)
        Catch ex As Exception

        End Try
        ' Empty values fall back to the form's current group and sort; assigning 0 to the string
        ' makes OrderBy "0".
        If MyGroup = "" Then MyGroup = SelectedGroup
        If OrderBy = "" Then
            OrderBy = CurrentSort

            If OrderBy = "" Then OrderBy = 0
        End If
        Try
            ' Spins with DoEvents for as long as the group's lock file exists, keeping the UI
            ' responsive; the wait has no timeout.
            If IO.File.Exists(Application.StartupPath & "\" & MyGroup & ".lck") = True Then
                Do Until IO.File.Exists(Application.StartupPath & "\" & MyGroup & ".lck") = False
                    Application.DoEvents()
                Loop
            End If
        Catch ex As Exception

        End Try

        Me.lstClients.LargeImageList = Me.LargeImageList
        Me.lstClients.SmallImageList = Me.SmallImagelist

        Try
            Dim CLC As New clsClientListComputers(MyGroup)

            Dim Comps As New ArrayList
            Comps = CLC.GetComputers()
            CLC = Nothing
            Dim ComputersServerSide As New ArrayList
            ' The rows are built from the group's computer names in GroupSettings, with
            ' per-computer details read through ClientSettings below.
            ComputersServerSide = GroupSettings.GetComputerNames(MyGroup)
            Dim ComputerServerSideExclusions As New ArrayList
            Dim ComputerServerSideGrepList As New ArrayList
            Dim CheckInEx As Boolean = False
            Try
                ' Name filtering below runs only when at least one of the two filter lists has
                ' entries; otherwise every name takes the unfiltered branch.
                If ComputerServerSideExclusions.Count > 0 Or ComputerServerSideGrepList.Count > 0 Then CheckInEx = True
            Catch ex As Exception

            End Try


            ' If the user has switched groups during loading, the method leaves without touching
            ' the list so another group's view is not overwritten.
            If SelectedGroup <> MyGroup Then Exit Sub


            Try
                Me.lstClients.Items.Clear()
            Catch ex As Exception

            End Try

            Dim x As Integer
            For x = 0 To ComputersServerSide.Count - 1
                Try

                    ' Rechecked for each computer so a group switch mid-loop stops adding items.
                    If SelectedGroup = MyGroup Then

                        If CheckInEx = True Then
                            Dim Grepped As Boolean = False
                            Dim Excluded As Boolean = False
                            ' A grep-list entry found case-insensitively inside the name rejects
                            ' it. When exclusions exist, the name is kept only if one of them is
                            ' found in it. Example with grep {"old"} and exclusions {"lab"}:
                            ' "lab-old-1" is rejected, "lab-2" is kept, "pc-3" is rejected.
                            Try
                                For i As Integer = 0 To ComputerServerSideGrepList.Count - 1


                                    Try

                                        If ComputerServerSideGrepList(i) <> "" Then

                                            If InStr(LCase(ComputersServerSide(x)), LCase(ComputerServerSideGrepList(i))) <> 0 Then
                                                Grepped = False
                                                Excluded = True
                                            End If

                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                            If ComputerServerSideExclusions.Count > 0 Then

                                For i As Integer = 0 To ComputerServerSideExclusions.Count - 1
                                    If Excluded = False Then
                                        Try

                                            If ComputerServerSideExclusions(i) <> "" Then
                                                If InStr(LCase(ComputersServerSide(x)), LCase(ComputerServerSideExclusions(i))) <> 0 Then
                                                    Grepped = True
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Next
                            Else
                                If Excluded = False Then Grepped = True

                            End If
                            If Grepped = False Then GoTo skip

                            Dim mySettings As New VNCScanSettings.ClientSettings
                            Dim clientItem As New ListViewItem
                            clientItem.Text = ComputersServerSide(x)
                            Try
                                ' Icon is read as text; empty means icon 0, and if the lookup
                                ' throws the item keeps its default image index.
                                If mySettings.Icon(ComputersServerSide(x), SelectedGroup) <> "" Then
                                    clientItem.ImageIndex = Val(mySettings.Icon(ComputersServerSide(x), SelectedGroup))
                                Else
                                    clientItem.ImageIndex = 0
                                End If
                            Catch ex As Exception
                            End Try
                            Try

                            Catch ex As Exception

                            End Try

                            Try
                                ' The state image here reflects FoundVNC, not Online; false or a
                                ' failing lookup show image 1.
                                If mySettings.FoundVNC(ComputersServerSide(x), SelectedGroup) = False Then
                                    clientItem.StateImageIndex = 1
                                Else
                                    clientItem.StateImageIndex = 0
                                End If
                            Catch ex As Exception
                                clientItem.StateImageIndex = 1
                            End Try
                            clientItem.SubItems.Add(mySettings.IPAddress(ComputersServerSide(x), SelectedGroup))
                            Dim flagText As String = mySettings.FoundVNC(ComputersServerSide(x), SelectedGroup)
                            ' An empty flag is shown as "False" so the column never appears blank.
                            If flagText = "" Then flagText = "False"

                            clientItem.SubItems.Add(flagText)
                            flagText = ""
                            flagText = mySettings.HasRDP(ComputersServerSide(x), SelectedGroup)
                            If flagText = "" Then flagText = "False"

                            clientItem.SubItems.Add(flagText)

                            clientItem.SubItems.Add(mySettings.Online(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.LastUser(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.Comments(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.LastPolled(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.LastAccess(ComputersServerSide(x), SelectedGroup))
                            ' This path ends the row with PurchaseDate, so its columns after
                            ' LastAccess differ from the DataSet-based fill.
                            clientItem.SubItems.Add(mySettings.PurchaseDate(ComputersServerSide(x), SelectedGroup))
                            Try

                                Me.lstClients.Items.Add(clientItem)

                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        Else
                            Dim clientItem As New ListViewItem
                            clientItem.Text = ComputersServerSide(x)
                            Dim mySettings As New VNCScanSettings.ClientSettings
                            Try
                                If mySettings.Icon(ComputersServerSide(x), SelectedGroup) <> "" Then
                                    clientItem.ImageIndex = Val(mySettings.Icon(ComputersServerSide(x), SelectedGroup))
                                Else
                                    clientItem.ImageIndex = 0
                                End If
                            Catch ex As Exception
                            End Try

                            ' Not guarded locally; an exception here drops to the per-computer
                            ' Catch and this computer is skipped.
                            If mySettings.FoundVNC(ComputersServerSide(x), SelectedGroup) = False Then
                                clientItem.StateImageIndex = 1
                            Else
                                clientItem.StateImageIndex = 0
                            End If
                            clientItem.SubItems.Add(mySettings.IPAddress(ComputersServerSide(x), SelectedGroup))
                            Dim flagText As String = mySettings.FoundVNC(ComputersServerSide(x), SelectedGroup)
                            If flagText = "" Then flagText = "False"

                            clientItem.SubItems.Add(flagText)
                            flagText = ""
                            flagText = mySettings.HasRDP(ComputersServerSide(x), SelectedGroup)
                            If flagText = "" Then flagText = "False"

                            clientItem.SubItems.Add(flagText)

                            clientItem.SubItems.Add(mySettings.Online(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.LastUser(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.Comments(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.LastPolled(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.LastAccess(ComputersServerSide(x), SelectedGroup))
                            clientItem.SubItems.Add(mySettings.PurchaseDate(ComputersServerSide(x), SelectedGroup))
                            ' Checked again after the lookups, since SelectedGroup may have
                            ' changed while they ran.
                            If SelectedGroup = MyGroup Then
                                Try

                                    Me.lstClients.Items.Add(clientItem)

                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            Else
                                Exit Sub
                            End If
                        End If
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
skip:
            Next
            ' After a full For loop x equals the number of names, e.g. 3 names leave x = 3;
            ' skipped or failed computers are still counted.
            sp4.Text = MyGroup & " - " & x & " computers"

            Me.lstClients.EndUpdate()

        Catch ex As Exception
            Dim Result As String = ex.ToString()
            MsgBox(Result)
        End Try
        Try
            ' CInt fails on non-numeric text and the error is swallowed, leaving the list in load
            ' order.
            Call SortBy(CInt(OrderBy))
        Catch ex As Exception

        End Try

        Me.lstClients.EndUpdate()
        Try
            ' Stores the form's window state in PS after each fill.
            PS.WindowState = Me.WindowState
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Does nothing when no group is selected; otherwise refills with the current sort.
    ''' </summary>
    Private Sub FillClientList()


        If SelectedGroup = "" Then
        Else
            Call FillClientList(CurrentSort, SelectedGroup)
        End If


    End Sub
    ''' <summary>
    ''' Reloads the current group and tries to reselect the same row position afterwards.
    ''' </summary>
    Public Sub RefreshClients()
        Dim Ind As Integer
        Dim SG As String = SelectedGroup

        Try
            ' With nothing selected, SelectedItems(0) throws and Ind stays 0, so the first row
            ' becomes selected after the refresh.
            Ind = lstClients.Items.IndexOf(lstClients.SelectedItems(0))
        Catch ex As Exception

        End Try


        ' With no sort yet, the sort becomes "0" and the list is filled, but the method returns
        ' before restoring the selection.
        If CurrentSort = "" Then
            CurrentSort = 0
            FillClientList()

            Exit Sub
        Else

            ' A sort stored for the group overrides CurrentSort; if none is stored, the current
            ' sort is saved as the group's LastSort.
            Dim tempSort As String = GroupSettings.LastSort(SelectedGroup)
            If tempSort <> "" Then
                Try

                    CurrentSort = tempSort

                Catch ex As Exception

                End Try
            Else
                GroupSettings.LastSort(SelectedGroup) = CurrentSort
            End If

            Call FillClientList(CurrentSort, SelectedGroup)

        End If

        ' Selection is restored only if the group has not changed; an index past the new item
        ' count throws and is ignored.
        If SelectedGroup = SG Then
            Try

                lstClients.Items(Ind).Selected = True
                lstClients.Items(Ind).EnsureVisible()

            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Removes the group through GroupSettings, rebuilds the scan name list, then reloads the
    ''' client list for whatever SelectedGroup now holds; an empty SelectedGroup loads nothing.
    ''' </summary>
    Public Sub DeleteGroup(ByVal Name As String)

        GroupSettings.DeleteGroup(Name, True)
        FillScanNames()

        FillClientList()

    End Sub
End Class
