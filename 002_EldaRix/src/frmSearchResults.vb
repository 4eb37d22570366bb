''' <summary>
''' A search window that lists matching computers and reports the chosen row to its owner through
''' the SelectedComputer event. The one-argument Search asks GroupSettings for matches and lists
''' host, IP address, scan name and comment. The two-argument Search runs the computer and user
''' searchers and lists host, IP address and group name. Both Search methods show and activate the
''' form first, so a caller can use either one directly. The Connect and Go To buttons send the row
''' text as the computer and sub-item 2 as the group, then close the form.
''' </summary>
Public Class frmSearchResults

    ''' <summary>
    ''' Last host name given to the two-argument Search, passed on to the computer searcher.
    ''' </summary>
    Private MyHostName As String

    Public Event SelectedComputer(ByVal Computername As String, ByVal Groupname As String, ByVal Connect As Boolean)

    Public Sub Search(ByVal Text As String)
        Dim lComputers As List(Of VNCScanSettings.clsGroupSettings.lComputers)
        Dim lComputer As VNCScanSettings.clsGroupSettings.lComputers
        Dim L As System.Windows.Forms.ListViewItem

        Me.Show()
        Me.Activate()

        ' An empty text brings the window forward but keeps the earlier results in the list.
        If Text <> "" Then

            txtSearch.Text = Text
            lComputers = GroupSettings.SearchForComputers(Text)
            lstResults.Items.Clear()

            For Each lComputer In lComputers

                L = New System.Windows.Forms.ListViewItem

                ' Sub-items 1 to 3 hold the IP address, scan name and comment. The buttons read
                ' sub-item 2 as the group, so for rows from this search the scan name is sent as
                ' the group.
                L.Text = lComputer.HostName
                L.SubItems.Add(lComputer.IPAddress)
                L.SubItems.Add(lComputer.ScanName)
                L.SubItems.Add(lComputer.Comment)
                lstResults.Items.Add(L)

            Next

        End If
    End Sub

    ''' <summary>
    ''' Added Oct 23, 07 - search for hostname and username
    ''' </summary>
    Public Sub Search(ByVal HostName As String, ByVal UserName As String)
        Dim mSearch As clsComputerSearcher
        Dim uSearch As clsUserSearcher
        Dim Results As ArrayList
        Dim i As Integer
        Dim cInfo As clsComputerSearcher.ComputerInfo
        Dim GroupName As String
        Dim L As System.Windows.Forms.ListViewItem
        Dim Settings As EldaRix.VNCScanSettings.ClientSettings
        Dim IPAddress As String
        Dim e As Exception

        Me.Show()
        Me.Activate()

        ''''''''''''''''''''''''''''''''''
        'HOST NAME SEARCH
        ''''''''''''''''''''''''''''''''''
        If HostName <> "" Then

            MyHostName = HostName
            txtSearch.Text = HostName
            mSearch = New clsComputerSearcher(MyHostName)
            Results = New ArrayList
            ' FindNow's list replaces the empty ArrayList made on the line above.
            Results = mSearch.FindNow()
            ' The host name search clears the list, and so does a user name search without a host
            ' name. When both names are given, user matches are added after the host matches.
            lstResults.Items.Clear()

            If Results.Count > 0 Then
                For i = 0 To Results.Count - 1

                    Try

                        L = New System.Windows.Forms.ListViewItem()
                        cInfo = New clsComputerSearcher.ComputerInfo
                        cInfo = CType(Results.Item(i), clsComputerSearcher.ComputerInfo)
                        GroupName = cInfo.GroupName
                        ' Rows with no group name are skipped, since the IP lookup needs both the
                        ' host and the group.
                        If GroupName <> "" Then
                            L.Text = cInfo.HostName
                            Settings = New EldaRix.VNCScanSettings.ClientSettings()
                            ' A new ClientSettings resolves the address here, while the user-name
                            ' loop uses gComputer.
                            IPAddress = Settings.IPAddress(cInfo.HostName, GroupName)
                            L.SubItems.Add(IPAddress)
                            L.SubItems.Add(cInfo.GroupName)
                            L.ImageIndex = 0
                            lstResults.Items.Add(L)
                        End If

                    Catch ex As Exception
                        e = ex
                        ' The whole exception text is shown, and the loop then goes on to the next
                        ' result.
                        MsgBox("Error: " & e.ToString)
                    End Try


                Next i


            End If

        End If

        ''''''''''''''''''''''
        'USER NAME SEARCH
        ''''''''''''''''''''''''
        If UserName <> "" Then
            Dim uInfo As clsUserSearcher.UserInfo

            ' When both names are given, the box ends up holding the user name, so pressing Search
            ' reruns the plain text search on that name.
            txtSearch.Text = UserName
            If HostName = "" Then
                lstResults.Items.Clear()
            End If

            uSearch = New clsUserSearcher(UserName)
            Results = New ArrayList
            Results = uSearch.FindNow()

            If Results.Count > 0 Then
                For i = 0 To Results.Count - 1

                    ' A failing row is reported with a message, as in the host name loop.
                    Try

                        L = New System.Windows.Forms.ListViewItem()
                        uInfo = New clsUserSearcher.UserInfo
                        uInfo = CType(Results.Item(i), clsUserSearcher.UserInfo)
                        GroupName = uInfo.GroupName
                        If GroupName <> "" Then
                            L.Text = uInfo.HostName
                            IPAddress = gComputer.IPAddress(uInfo.HostName, GroupName)
                            L.SubItems.Add(IPAddress)
                            L.SubItems.Add(uInfo.GroupName)
                            L.ImageIndex = 0
                            lstResults.Items.Add(L)
                        End If

                    Catch ex As Exception
                        e = ex
                        MsgBox("Error: " & e.ToString)
                    End Try


                Next i


            End If


        End If

        Me.Show()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Try
            ' SelectedItems(0) throws when no row is selected, and the empty Catch turns that into
            ' a no-op that leaves the form open.
            If lstResults.SelectedItems(0).Text <> "" Then
                ' Connect passes True. Go To below is the same except that it passes False.
                RaiseEvent SelectedComputer(lstResults.SelectedItems(0).Text, lstResults.SelectedItems(0).SubItems(2).Text, True)
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdGoTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoTo.Click
        Try
            If lstResults.SelectedItems(0).Text <> "" Then
                RaiseEvent SelectedComputer(lstResults.SelectedItems(0).Text, lstResults.SelectedItems(0).SubItems(2).Text, False)
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        If txtSearch.Text <> "" Then
            ' The Search button always runs the one-argument text search, even when the current
            ' results came from a host or user search.
            Me.Search(txtSearch.Text)
        End If
    End Sub

End Class
