' Reacts to the background scanner's online, offline and completed events by recording each host's
' VNC, RDP, ping and Windows status in gComputer, then sending email, running a custom command,
' opening a VNC session or starting a script when that status changes. Each handler reads the
' previous flags before writing the new ones, since the transition between old and new decides
' which actions fire. Whether a host uses its own settings or its group's depends on
' InheritBackgroundScan. The same form also restores itself from the tray, sorts the client list
' (IP sort for column 1, a reusable comparer otherwise) and saves the sorted column, and opens the
' VNC removal form for the selected computers.
Imports System.IO
Imports selrolio.ComputerEnum
Imports selrolio.SelectAdContainerDialog
Imports System.DirectoryServices
Imports System.Net.Mail
Imports ListViewEx.ListViewEx
Imports EldaRix.Ping
Imports System.Net.NetworkInformation

Partial Public Class frmMain

  Inherits System.Windows.Forms.Form

  Private Sub bgscan_online(ByVal Host As String, ByVal mGroupname As String, ByVal VNC As Boolean, ByVal RDP As Boolean, ByVal windows As Boolean, ByVal HostName As String) Handles bgScanner.OnLine
    'mark a computer as online, and send a notification if needed.
    'Last Check: 12/4/2014: Port trouble shooting
    '@Verion: 2
    Host = HostName
    Dim bgVNC, bgRDP, bgPing, OldVNC, OldRDP, OldOnline As Boolean
    Try
      If Host <> "" Then

        If IsValidIP(Host) = True And gComputer.IPAddress(Host, mGroupname) = "" Then
          Exit Sub
          'move database records. do not scan.
        End If
        ' Picks where the scan flags come from: the group's settings when the computer inherits
        ' them, otherwise its own.
        If gComputer.InheritBackgroundScan(Host, mGroupname) = True Then
          'use group settings
          bgVNC = GroupSettings.bgVNC(mGroupname)
          bgRDP = GroupSettings.bgRDP(mGroupname)
          bgPing = GroupSettings.bgPing(mGroupname)
        Else
          'Read backgound scanning settings
          bgVNC = gComputer.bgVNC(Host, mGroupname)
          bgRDP = gComputer.bgRDP(Host, mGroupname)
          bgPing = gComputer.bgPing(Host, mGroupname)
        End If
        ' The stored flags must be captured before the writes below, because the down and up
        ' checks compare these old values with the new scan result.
        OldVNC = gComputer.FoundVNC(Host, mGroupname)
        OldRDP = gComputer.HasRDP(Host, mGroupname)
        OldOnline = gComputer.Online(Host, mGroupname)
        ' Each stored flag is overwritten only when that kind of check is enabled, so a disabled
        ' check leaves the previous value in place.
        If bgVNC = True Then
          gComputer.FoundVNC(Host, mGroupname) = VNC
        End If
        If bgRDP = True Then
          gComputer.HasRDP(Host, mGroupname) = RDP
        End If
        ' When bgPing is off, Online is not written here, so a host stored as offline keeps
        ' OldOnline False and the up check below fires again on each online event.
        If bgPing = True Then
          gComputer.Online(Host, mGroupname) = True
        End If
        ' Both times are stored as culture-formatted strings from Now.ToString; LastUp is written
        ' only in this handler.
        gComputer.LastPolled(Host, mGroupname) = Now.ToString
        gComputer.LastUp(Host, mGroupname) = Now.ToString
        ' Stored as the text "True" or "False".
        gComputer.Windows(Host, mGroupname) = CStr(windows)
        'Check SendNotifications (Our subject is down!)
        Dim SendNotification As Boolean = False
        ' A host can answer yet lose a service. For example, OldVNC True, VNC False and bgVNC True
        ' raise a down notification even though the host is online.
        If OldVNC = True And VNC = False And bgVNC = True Then SendNotification = True
        If OldRDP = True And RDP = False And bgRDP = True Then SendNotification = True
        If SendNotification = True Then

          'Send Email here.
          If gComputer.InheritBackgroundScan(Host, mGroupname) = False Then
            If gComputer.EmailOnDown(Host, mGroupname) = True Then
              ' Credentials are passed only when both user and password are set; the password is
              ' decrypted with the user name. Errors from decrypting or sending are swallowed
              ' here.
              If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Try
                  SendEmail(Host, VNC, True, RDP, "Online", PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser), PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
                Catch ex As Exception
                End Try
              Else
                ' This call has no local Try, so an exception reaches the outer Catch and ends the
                ' handler, which skips the up checks below.
                SendEmail(Host, VNC, True, RDP, "Online", "", "", PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
              End If
            End If

            ' The command runs only when a non-empty command text is stored for the host.
            If gComputer.RunCommandOnDown(Host, mGroupname) = True Then
              If gComputer.CommandToRun(Host, mGroupname) <> "" Then
                RunCustomCommand(gComputer.CommandToRun(Host, mGroupname), Host, mGroupname)
              End If
            End If
          Else
            'Use group settings
            If GroupSettings.EmailOnDown(mGroupname) = True Then
              If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Try
                  SendEmail(Host, VNC, True, RDP, "Online", PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser), PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
                Catch ex As Exception
                End Try
              Else
                SendEmail(Host, VNC, True, RDP, "Online", "", "", PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
              End If
            End If
            ' Group branch mirrors the per-computer one, reading the command from the group
            ' instead.
            If GroupSettings.RunCommandOnDown(mGroupname) = True Then
              If GroupSettings.CommandToRun(mGroupname) <> "" Then
                RunCustomCommand(GroupSettings.CommandToRun(mGroupname), Host, mGroupname)
              End If
            End If
          End If

        End If
        ' Up fires when a service is newly seen with its check enabled, or whenever the host was
        ' not marked online before. Down and up can both fire in one event, e.g. VNC lost while
        ' RDP appears.
        Dim SendNotificationUP As Boolean = False
        If OldVNC = False And VNC = True And bgVNC = True Then SendNotificationUP = True
        If OldRDP = False And RDP = True And bgRDP = True Then SendNotificationUP = True
        If OldOnline = False Then SendNotificationUP = True


        If SendNotificationUP = True Then

          If gComputer.InheritBackgroundScan(Host, mGroupname) = False Then
            'Use computer settings
            If gComputer.EmailOnUp(Host, mGroupname) = True Then
              If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Try
                  SendEmail(Host, VNC, True, RDP, "Online", PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser), PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
                Catch ex As Exception
                End Try
              Else
                SendEmail(Host, VNC, True, RDP, "Online", "", "", PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
              End If
            End If
            ' Auto-connect needs VNC to have answered in this scan; RDP alone does not trigger it.
            If gComputer.ConnectOnUp(Host, mGroupname) = True Then
              If VNC = True Then ConnectToVNC(False, False, Host, mGroupname)
            End If
            ' The flag is cleared only after a connection starts, so it stays armed until VNC is
            ' seen. If ConnectOnUp is also set, the connection opened above is used.
            If gComputer.ConnectOnUpOnce(Host, mGroupname) = True Then
              If VNC = True Then
                If gComputer.ConnectOnUp(Host, mGroupname) = False Then ConnectToVNC(False, False, Host, mGroupname)
                gComputer.ConnectOnUpOnce(Host, mGroupname) = False
              End If
            End If
            'Run Script On Up?
            If gComputer.RunScriptOnUp(Host, mGroupname) = True Then
              ' A new remoteExec is created per run, and the script is started only for hosts
              ' reported as Windows. Failures are ignored.
              Try
                Dim r As New remoteExec
                If windows = True Then
                  r.StartScripting(Host, gComputer.ScriptToRun(Host, mGroupname), mGroupname, Host, False)
                End If
              Catch ex As Exception

              End Try
            End If
          Else
            'Use group settings
            If GroupSettings.EmailOnUp(mGroupname) = True Then
              If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Try
                  SendEmail(Host, VNC, True, RDP, "Online", PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser), PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
                Catch ex As Exception
                End Try
              Else
                SendEmail(Host, VNC, True, RDP, "Online", "", "", PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
              End If
            End If
            ' The group branch has no once-only connection option, only ConnectOnUp.
            If GroupSettings.ConnectOnUp(mGroupname) = True Then
              If VNC = True Then ConnectToVNC(False, False, Host, mGroupname)
            End If
            'Run Script On Up?
            If GroupSettings.RunScriptOnUp(mGroupname) = True Then
              Try
                Dim r As New remoteExec
                If windows = True Then
                  r.StartScripting(Host, GroupSettings.ScriptToRun(mGroupname), mGroupname, Host, False)
                End If
              Catch ex As Exception

              End Try
            End If
          End If

        End If
      End If
    Catch ex As Exception
      ' The exception text is captured and dropped, so no error from this handler reaches the
      ' scanner.
      Dim test As String
      test = ex.ToString
    End Try

  End Sub
  Private Sub bgscan_offline(ByVal host As String, ByVal mGroupname As String, ByVal VNC As Boolean, ByVal RDP As Boolean, ByVal windows As Boolean, ByVal HostName As String) Handles bgScanner.Offline
    'mark a computer as offline, and send a notification if needed.
    'Last Check: 2/3/2010
    host = HostName
    Dim bgVNC, bgRDP, bgPing, OldVNC, OldRDP, OldOnline, SendNotification As Boolean
    Try
      If host <> "" Then
        ' An IP-only host with no stored IP address is left untouched, matching the online
        ' handler.
        If IsValidIP(host) = True And gComputer.IPAddress(host, mGroupname) = "" Then
          Exit Sub
          'move database records. do not scan.
        End If
        If gComputer.InheritBackgroundScan(host, mGroupname) = True Then
          bgVNC = GroupSettings.bgVNC(mGroupname)
          bgRDP = GroupSettings.bgRDP(mGroupname)
          bgPing = GroupSettings.bgPing(mGroupname)
        Else
          bgVNC = gComputer.bgVNC(host, mGroupname)
          bgRDP = gComputer.bgRDP(host, mGroupname)
          bgPing = gComputer.bgPing(host, mGroupname)
        End If
        'Read backgound scanning settings
        OldVNC = gComputer.FoundVNC(host, mGroupname)
        OldRDP = gComputer.HasRDP(host, mGroupname)
        ' Old values are read before the writes so the transition check below can compare them.
        OldOnline = gComputer.Online(host, mGroupname)
        If bgVNC = True Then
          gComputer.FoundVNC(host, mGroupname) = VNC
        End If
        If bgRDP = True Then
          gComputer.HasRDP(host, mGroupname) = RDP
        End If
        If bgPing = True Then
          ' Online is cleared only when ping checking is enabled for this host or its group.
          gComputer.Online(host, mGroupname) = False
        End If
        gComputer.Windows(host, mGroupname) = CStr(windows)
        ' Only LastPolled is updated, so LastUp keeps the last time the host answered.
        gComputer.LastPolled(host, mGroupname) = Now.ToString
        'Send a notification if VNC is different
        SendNotification = False
        If OldVNC = True And VNC = False And bgVNC = True Then SendNotification = True
        If OldRDP = True And RDP = False And bgRDP = True Then SendNotification = True
        ' Any of three transitions notifies: VNC lost, RDP lost, or a host that was online. For
        ' example, OldOnline True with bgPing off still notifies, though Online itself stays True.
        If OldOnline = True Then SendNotification = True
        ' The offline handler only runs down actions; connecting and scripting belong to the
        ' online handler.
        If SendNotification = True Then

          'Send Email here.
          If gComputer.InheritBackgroundScan(host, mGroupname) = False Then
            If gComputer.EmailOnDown(host, mGroupname) = True Then
              If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Try
                  ' Same credential rule as the online handler, with the online argument False and
                  ' status "Offline".
                  SendEmail(host, VNC, False, RDP, "Offline", PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser), PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
                Catch ex As Exception
                End Try
              Else
                SendEmail(host, VNC, False, RDP, "Offline", "", "", PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
              End If
            End If
            If gComputer.RunCommandOnDown(host, mGroupname) = True Then
              If gComputer.CommandToRun(host, mGroupname) <> "" Then
                ' The command runs only when a non-empty command text is stored.
                RunCustomCommand(gComputer.CommandToRun(host, mGroupname), host, mGroupname)
              End If
            End If
          Else
            'Use group settings
            If GroupSettings.EmailOnDown(mGroupname) = True Then
              If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Try
                  SendEmail(host, VNC, False, RDP, "Offline", PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser), PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
                Catch ex As Exception
                End Try
              Else
                SendEmail(host, VNC, False, RDP, "Offline", "", "", PS.SMTPSSL, PS.SMTPPort, OldVNC, OldRDP, OldOnline, "")
              End If
            End If
            If GroupSettings.RunCommandOnDown(mGroupname) = True Then
              If GroupSettings.CommandToRun(mGroupname) <> "" Then
                RunCustomCommand(GroupSettings.CommandToRun(mGroupname), host, mGroupname)
              End If
            End If
          End If
        End If
      End If
    Catch ex As Exception
      Dim test As String
      test = ex.ToString
    End Try

  End Sub
  ''' <summary>
  ''' The scan name is not used; finishing a scan only clears the fourth status bar panel.
  ''' </summary>
  Private Sub CompletedBG(ByVal ScanName As String) Handles bgScanner.completed
    'Our scan is complete
    StatusBar.Panels(3).Text = ""
  End Sub
  Private Sub mnuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Task1.Click
    ' Restoring from the tray menu always maximizes, unlike the double-click, which restores the
    ' saved state.
    Me.Show()
    TrayIcon.Visible = False
    Me.WindowState = FormWindowState.Maximized
  End Sub
  Private Sub TrayIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrayIcon.DoubleClick
    Me.Show()
    TrayIcon.Visible = False
    Try
      ' The saved state is a number in text form, converted with CInt to FormWindowState, e.g. "0"
      ' Normal or "2" Maximized. An empty value maximizes, and text that cannot convert throws, is
      ' logged through DW, and also maximizes.
      Dim t As String = PS.MainForm_WindowState
      If t <> "" Then
        Me.WindowState = CInt(t)
      Else
        Me.WindowState = FormWindowState.Maximized
      End If
    Catch ex As Exception
      DW(ex.ToString)
      Me.WindowState = FormWindowState.Maximized
    End Try
  End Sub
  Private Sub lstClients_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstClients.ColumnClick
    'SQL: 4/3/2014: Save last sorted column
    CurrentSort = CStr(e.Column)
    ' Column 1 uses a dedicated sort manager whose type array gives column 1 an IP sort and the
    ' other 12 columns a text sort. A new manager is built on each click and always sorts
    ' ascending, so this column does not toggle.
    If e.Column = 1 Then
      'MNU: 7/11/2011 use IP sort
      'Use the faster IP Sort
      Dim sm As New Intelectix.Windows.Forms.ListViewSortManager(lstClients, _
                     New Type() _
                     {GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewIPSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort), _
                      GetType(Intelectix.Windows.Forms.ListViewTextSort)}, 1, SortOrder.Ascending)

      sm.Sort()

    Else
      'Standard Srt
      SortBy(e.Column, True)

    End If
    ' The column is saved both globally and for the selected group.
    PS.SortOrder = CStr(e.Column)
    GroupSettings.LastSort(SelectedGroup) = CStr(e.Column)
  End Sub
  ''' <summary>
  ''' Reuses the form-level comparer c across calls. Toggle is True only for user clicks, so calls
  ''' without it re-sort and keep the current direction.
  ''' </summary>
  Private Sub SortBy(ByVal column As Integer, Optional ByVal Toggle As Boolean = False)
    ' Determine whether the ListView is showing the Details view.
    If lstClients.View <> View.Details Then
      Debug.WriteLine("Info: The ColumnClick sort code only works if .View=View.Details.")
      ' Sorting is skipped outside Details view, with a debug message only.
      Return
    End If
    ' Create a ListViewItemComparer object used for sorting
    If (c Is Nothing) Then
      c = New ListViewItemSorterClass()
      ' A fresh comparer starts with no sorter installed, so the branch at the end installs it.
      lstClients.ListViewItemSorter = Nothing
    End If
    c.CultureInfoName = "iv"
    ' Configure the ListViewItemComparer object
    Dim sameColumn As Boolean = (c.Column = column AndAlso lstClients.ListViewItemSorter Is c)
    c.Column = column
    ' Detect the type of column content
    c.ColumnType = c.DetectColumnType(lstClients, column)
    ' Set the Compare style depending on the column content
    If column <> 1 Then
      c.CompareMethod = CompareMethod.Text
    End If
    c.CompareFromLeftToDiff = False
    ' Toggle sort order on a second click of the same column; a refill keeps the order
    If Not sameColumn Then
      c.SortOrder = SortOrder.Ascending
    ElseIf Toggle Then
      c.InvertSortOrder()
    End If
    ' Use the new sorter
    If lstClients.ListViewItemSorter Is Nothing Then
      lstClients.ListViewItemSorter = c
    Else
      lstClients.Sort()
    End If

  End Sub
  Private Sub mnuRemoveVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients1_2.Click
    'Remove VNC from selected PCs
    RemoveVNCFromSelected()
  End Sub
  Private Sub RemoveVNCFromSelected()
    'Remove VNc from selected pcs
    Try
      ' Settings are flushed before PushPath is read.
      PS.Flush()
      ' Strips the file name from PushPath to get its folder. Removal needs both the push file and
      ' common\machine.ini in that folder.
      Dim tPath As String = Replace(PS.PushPath, Path.GetFileName(PS.PushPath), "")
      If File.Exists(PS.PushPath) = True And File.Exists(tPath & "\common\machine.ini") = True Then
        Dim fRemove As New frmRemove
        Dim Selected As New ArrayList
        Dim c As Integer = 0
        ' SelectedComputers is read with False; the count is taken in a Try, so a failure leaves c
        ' at 0 and no form opens.
        Selected = SelectedComputers(False)
        Try
          c = Selected.Count
        Catch ex As Exception

        End Try
        ' VB array bounds are inclusive, so List has c+1 slots. With 3 selected, slots 0 to 2 get
        ' addresses and slot 3 stays Nothing.
        Dim List(c) As String
        Dim PC As lComputer
        Try
          For i As Integer = 0 To c - 1
            PC = Selected.Item(i)
            Try
              ' A computer whose address cannot be read leaves its slot Nothing while the loop
              ' continues.
              List(i) = PC.Address
            Catch ex As Exception

            End Try
          Next i
        Catch ex As Exception

        End Try
        Try
          ' The form opens only with at least one selection; any error in this method is
          ' swallowed, so nothing is shown.
          If c > 0 Then
            fRemove.SetComputers(List)
            fRemove.Show()
          End If
        Catch ex As Exception

        End Try
      End If
    Catch ex As Exception
    End Try
  End Sub
  Private Sub mnuNewCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Each call creates a new editor and replaces the form's reference to the previous one.
    CustomCommandsEditor = New frmAddCommand
    CustomCommandsEditor.Show()
  End Sub
  Private Sub CustomCommands(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub
End Class
