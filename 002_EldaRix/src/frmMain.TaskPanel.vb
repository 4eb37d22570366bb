' Handles the main form's task-panel buttons and menu items, which act on the computers selected
' in lstClients within the current SelectedGroup. Most handlers get their targets from lstClients
' or GetSelectedComputers and then open a tool window, start a process or start a background
' thread for that target. Some handlers act only on the first selected computer, and others loop
' over every selected one. AddFromAD is the only method here that writes new entries, storing each
' one through VNCScanSettings.ClientSettings and then setting ShouldRefresh. Many handlers wrap
' their work in empty Catch blocks, so a missing selection or a failed call simply does nothing.
Imports System.Net
Imports Ascend.Windows.Forms
Imports System.Net.Sockets
Imports System.IO
Imports System.ServiceProcess
Imports System.Security.Permissions
Imports System.Threading
Imports System.ComponentModel
Imports AxMSTSCLib
imports MSTSCLib 
Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Groups the login choices for a VNC connection: a flag for Microsoft logon, a user name and
  ''' password, and the MSLoginDSM value.
  ''' </summary>
  Private Structure VNCLogin
    Dim UseMsLogin As Boolean
    Dim Username As String
    Dim Password As String
    Dim MSLoginDSM As String
  End Structure

  ''' <summary>
  ''' Lets the user pick computers from the joined domain and adds each one to the selected group
  ''' with its resolved IP address and directory description. When no group is selected, the loop
  ''' stores nothing, but ShouldRefresh is still set.
  ''' </summary>
  Private Sub AddFromAD()

    Dim dialog As New CubicOrange.Windows.Forms.ActiveDirectory.DirectoryObjectPickerDialog
    dialog.DefaultLocations = CubicOrange.Windows.Forms.ActiveDirectory.Locations.JoinedDomain
    dialog.AllowedObjectTypes = CubicOrange.Windows.Forms.ActiveDirectory.ObjectTypes.Computers
    dialog.DefaultObjectTypes = CubicOrange.Windows.Forms.ActiveDirectory.ObjectTypes.Computers
    dialog.MultiSelect = True

    If dialog.ShowDialog = DialogResult.OK Then
      Dim obj As CubicOrange.Windows.Forms.ActiveDirectory.DirectoryObject
      For Each obj In dialog.SelectedObjects
        If Not SelectedGroup = "" Then
          Cursor = Cursors.WaitCursor
          Dim sComputer As String = obj.Name
          Dim ThisClient As New VNCScanSettings.ClientSettings
          Dim ThisComputerName As String = Dns.GetHostName

          Dim oIP As IPHostEntry = Nothing
          ' Each lookup step has its own Try, so a name that does not resolve leaves oIP as
          ' Nothing. The next two steps then fail quietly, and strStringIP ends as Nothing. Only
          ' the first address in the list is ever kept.
          Try
            oIP = Dns.GetHostByName(sComputer)
          Catch ex As Exception

          End Try

          Dim oAddList() As IPAddress = Nothing

          Try
            oAddList = oIP.AddressList()
          Catch ex As Exception

          End Try
          Dim strStringIP As String = Nothing

          Try
            strStringIP = (CType(oAddList(0), IPAddress)).ToString
          Catch ex As Exception

          End Try
          Dim strComments As String = ""


          Try
            ' The search is rooted at the picked object's own path. strComments is overwritten for
            ' every result, so it keeps the description of the last result read. A result with no
            ' description throws at Item(0) and ends the loop, leaving the earlier value in place.
            Using RootEntry As New System.DirectoryServices.DirectoryEntry(obj.Path)


            Using mySearcher As New System.DirectoryServices.DirectorySearcher()
            mySearcher.SearchRoot = RootEntry
            mySearcher.Filter = "(&(objectClass=computer)(objectCategory=computer))"
            mySearcher.SearchScope = DirectoryServices.SearchScope.Subtree
            ' A nonzero PageSize makes the searcher fetch results in pages, so results beyond the
            ' server's per-request limit are still returned, up to SizeLimit.
            mySearcher.PageSize = 100000
            mySearcher.SizeLimit = 100000
            mySearcher.PropertiesToLoad.Add("Name")
            mySearcher.PropertiesToLoad.Add("description")
            ' Not every directory client offers Sort; without it the search runs unsorted.
            Try
              mySearcher.Sort.PropertyName = "Name"
            Catch ex As Exception
            End Try
            Try
              Using results As System.DirectoryServices.SearchResultCollection = mySearcher.FindAll
              For Each objComputer As System.DirectoryServices.SearchResult In results
                strComments = objComputer.Properties("description").Item(0).ToString
              Next
              End Using
            Catch ex As Exception

            End Try
            End Using
            End Using

          Catch ex As Exception

          End Try

          ' An object with a blank name is skipped, so it never becomes an entry keyed by an empty
          ' string.
          If Not sComputer = "" Then
            ' Each value is written under the pair of computer name and group. The name therefore
            ' acts as the key and is also stored as the Computer value.
            ThisClient.Computer(sComputer, SelectedGroup) = sComputer
            ThisClient.IPAddress(sComputer, SelectedGroup) = strStringIP
            ThisClient.Comments(sComputer, SelectedGroup) = strComments
          End If
        End If
      Next
      ShouldRefresh = True
    End If
  End Sub

  Private Sub ActiveDirectorySearrchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveDirectorySearrchToolStripMenuItem.Click
    If GroupSelected() Then
      ImportAD = New frmImportAD(SelectedGroup)
      ImportAD.Show()
    End If
  End Sub

  Private Sub mf_StatusText(ByVal Text As String) Handles mf.StatusText
    DeployText(Text)
  End Sub

  Private Sub ManualEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualEntryToolStripMenuItem.Click
    AddNewComputer()
  End Sub

  Private Sub ActiveDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveDirectoryToolStripMenuItem.Click
    AddFromAD()
  End Sub

  Private Sub cmdNewManagedGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewManagedGroup.Click
    GroupPropertiesForm = New frmGroupProperties
    GroupPropertiesForm.Show()
  End Sub

  Private Sub cmdNewComputer1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewComputer1.Click
    If Not SelectedGroup = "" Then
      AddNewComputer()
    End If
  End Sub

  Private Sub cmdNewComputer2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewComputer2.Click
    AddFromAD()
  End Sub

  Private Sub cmdSnapImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSnapImage.Click
    ' The group is read once before the loop, so every snapshot window opened in this click uses
    ' the same group. A Nothing result means nothing is selected.
    Dim thisGroup As String = SelectedGroup
    Dim Ctr As Integer
    Dim SnapShot As frmSnapShot
    Dim Computers() As String = GetSelectedComputers(True)
    If Computers Is Nothing Then Exit Sub
    For Ctr = 0 To UBound(Computers)
      If Not Computers(Ctr) = "" Then
        SnapShot = New frmSnapShot(Computers(Ctr), thisGroup)
        SnapShot.Show()
      End If
    Next
  End Sub

  Private Sub ButtonItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2.Click
    Dim thiscomputers() As String = GetSelectedComputers(True)
    If thiscomputers Is Nothing Then Exit Sub
    ' Only the first selected computer is tested, even when several are selected.
    Dim Speed As New frmSpeedTest2(thiscomputers(0))
    Speed.Show()
  End Sub

  Private Sub cmdPingComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPingComputer.Click
    If lstClients.SelectedItems.Count > 0 Then
      Try
        ' The address comes from the second column (SubItems(1)), and the row's Text is passed as
        ' the display name. A row without that column throws, and the empty Catch swallows it.
        Dim thisComputer As String = lstClients.SelectedItems.Item(0).SubItems.Item(1).Text
        Pinger = New frmPing(thisComputer, lstClients.SelectedItems.Item(0).Text, SelectedGroup)
        Pinger.Show()
        Pinger.Start()
      Catch ex As Exception

      End Try

    End If
  End Sub

  Private Sub cmdScanGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScanGroup.Click
    If GroupSelected() Then
      ' The extra empty check keeps StartScan from being called with a blank group name. The two
      ' other scan handlers below repeat this same check.
      If Not SelectedGroup = "" Then
        StartScan(True, SelectedGroup)
      End If
    End If
  End Sub

  Private Sub cmdDefaultConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefaultConnect.Click
    If lstClients.SelectedItems.Count > 0 Then
      ' This handler passes the row's Text, not the address column used by the ping handler.
      Connect(lstClients.SelectedItems(0).Text, SelectedGroup)
    End If
  End Sub
  Private Sub cmdConnectRDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnectRDP.Click
    ConnectToSelectedTS()
    Try
      ' Stamps the connect time into column index 8 of the first selected row. The Try covers the
      ' cases of no selection or a row with fewer columns.
      lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
    Catch ex As Exception

    End Try
  End Sub

  Private Sub ExecScript1()
    Try
      ' The And operator evaluates both tests, which is harmless here because both are cheap
      ' property reads.
      If Not cmbScripts.Text = "" And lstClients.SelectedItems.Count > 0 Then
        ' The script name reaches RemoteScriptThread only through the thread's Name.
        Dim t As New Thread(AddressOf RemoteScriptThread)
        t.Name = cmbScripts.Text
        t.Start()
      End If
    Catch ex As Exception
    End Try

  End Sub

  Private Sub ExecScript2()
    Try
      If Not cmbScripts.Text = "" And lstClients.SelectedItems.Count > 0 Then
        Dim Computers As List(Of frmExecuteScript.ComputerNames)
        Dim computerdetails As lComputer
        Dim ThisComputer As frmExecuteScript.ComputerNames

        Computers = New List(Of frmExecuteScript.ComputerNames)
        ' Each entry pairs the computer's Address with the current group, which is the form
        ' frmExecuteScript takes its targets in.
        For Each computerdetails In SelectedComputers(False)
          ThisComputer.ComputerName = computerdetails.Address
          ThisComputer.GroupName = SelectedGroup
          Computers.Add(ThisComputer)
        Next

        Dim Exec As New frmExecuteScript(Computers, cmbScripts.Text)
        Exec.Show()
      End If
    Catch ex As Exception
    End Try
  End Sub

  Private Sub cmdExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
    CleanTempTimer.Stop()
    ' An interval of 300000 ms is five minutes. Restarting the timer pushes its next tick five
    ' minutes past the latest execution.
    CleanTempTimer.Interval = 300000
    CleanTempTimer.Start()

    ExecScript1()

  End Sub
  Private Sub cmdExecuteCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecuteCommand.Click
    If Not cmbCommands.Text = "" And lstClients.SelectedItems.Count > 0 Then
      RunCustomCommand2(cmbCommands.Text)
    End If

  End Sub

  Private Sub cmdEditScripts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditScripts.Click
    ScriptEditForm = New frmEditScripts
    ScriptEditForm.Show()
  End Sub

  Private Sub cmdEditCustomCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditCustomCommands.Click
    CustomCommandsEditor = New frmAddCommand
    CustomCommandsEditor.Show()
  End Sub

  Private Sub ToolBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBox.Click
  End Sub

  Private Sub OutlookNavigator1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutlookNavigator1.Click
  End Sub

  Private Sub OutlookNavigator1_Minimalize(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutlookNavigator1.Minimalize
    Try
      If OutlookNavigator1.Maximalized = False Then
        ' A collapsed navigator keeps a 30-pixel strip, and an expanded one gets 200 pixels. For
        ' example, with a container width of 1000, the splitter goes to 970 or to 800.
        SplitContainer2.SplitterDistance = SplitContainer2.Width - 30
      Else
        SplitContainer2.SplitterDistance = SplitContainer2.Width - 200
        OutlookNavigator1.Width = 200

      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub OutlookNavigator1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutlookNavigator1.SizeChanged
    Try
      If OutlookNavigator1.Maximalized = False Then
        ' This uses the same sizing as the Minimalize handler, so a resize from any cause lands on
        ' the same two widths.
        SplitContainer2.SplitterDistance = SplitContainer2.Width - 30
      Else
        SplitContainer2.SplitterDistance = SplitContainer2.Width - 200
        OutlookNavigator1.Width = 200
      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub cmdDeployEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeployEditor.Click
    Dim SelectProfile As New frmSelectProfile
    SelectProfile.Show()
 
  End Sub

  Private Sub cmdDeployVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeployVNC.Click
    DeployToSelected()
  End Sub

  Private Sub cmdRemoveVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveVNC.Click
    RemoveVNCFromSelected()
  End Sub

  Private Sub cmdEnableRDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnableRDP.Click
    Dim Computers() As String = GetSelectedComputers(True)
    Try
      ' A Nothing array makes Computers(0) throw, and the Catch absorbs it. Only the first
      ' selected computer is used.
      If Not Computers(0) = "" Then
        Dim rdp As New frmEnableRDP(Computers(0))
        rdp.Show()
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub cmdConnectVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnectVNC.Click
    ConnectToVNC(False)
    Try
      lstClients.SelectedItems(0).SubItems(8).Text = Now.ToShortDateString & " " & Now.ToShortTimeString
    Catch ex As Exception

    End Try
  
  End Sub

  Private Sub cmdConnectSSH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnectSSH.Click
    ConnectToSSH()
  End Sub

  Private Sub cmdRemoteCommandPrompt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoteCommandPrompt.Click
    Dim t As New Thread(AddressOf RemoteScriptThread)
    ' This uses the same thread routine as script execution, with a fixed name in place of a
    ' script name.
    t.Name = "SelrolioRemoteCommandPrompt"
    t.Start()
  End Sub

  Private Sub cmdEditStartupItemps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditStartupItemps.Click
    Dim Startup As New frmRemoteStartups
    Dim Computers() As String = GetSelectedComputers(True)
    Try
      ' The form is shown even when nothing is selected; Address then stays unset.
      Startup.Address = Computers(0)
    Catch ex As Exception

    End Try
    Startup.Show()
    Startup.Refresh()

  End Sub

  Private Sub cmdMMC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMMC.Click
    Dim computers() As String = GetSelectedComputers(True)
    Try
      ' A Nothing array throws at Length, and the outer Catch ends the handler quietly.
      If computers.Length > 0 Then
        For ctr As Integer = 0 To UBound(computers)
          If Not computers(ctr) = "" Then
            Dim Computer As String = computers(ctr)
            ' Computers that do not answer sPing are skipped. For PC01, the call is mmc.exe with
            ' arguments of the system directory's compmgmt.msc followed by "/s /computer=PC01".
            If sPing(Computer) Then
              Dim mmc As String = Environment.SystemDirectory + "\compmgmt.msc"
              If IO.File.Exists(mmc) Then
                DW("mmc.exe " & mmc & " /s /computer=" & Computer)
                Dim processMMC As New System.Diagnostics.Process
                Dim stinfo As New System.Diagnostics.ProcessStartInfo("mmc.exe", mmc & " /s /computer=" & Computer)
                stinfo.UseShellExecute = True
                stinfo.WindowStyle = ProcessWindowStyle.Normal
                stinfo.WorkingDirectory = Environment.SystemDirectory.ToString()
                processMMC.StartInfo = stinfo
                processMMC.Start()
              End If
            End If
          End If
        Next
      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub cmdStartupItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartupItems.Click
    Dim Computer As String
    Try
      Dim Computers() As String = GetSelectedComputers(True)
      Try
        ' With no selection, Computer stays Nothing. In VB, Nothing = "" is True, so the test
        ' below treats it as empty and skips opening the window.
        Computer = CStr(Computers(0))
      Catch ex As Exception

      End Try
    Catch ex As Exception
      Dim s As String = ex.ToString
      Exit Sub
    End Try

    If Not Computer = "" Then
      Try
        Dim p As New frmProcesses
        p.OpenComputer(Computer, SelectedGroup)
        p.Show()
      Catch ex As Exception

      End Try

    End If
  End Sub

  Private Sub cmdReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReboot.Click
    Dim tComputers() As String = GetSelectedComputers(False)
    If tComputers Is Nothing Then Exit Sub
    ' The wizard takes an ArrayList, so the array is wrapped in one.
    Dim arrComputers As New ArrayList(tComputers)
    RebootForm = New frmRebootWizard(arrComputers)
    RebootForm.Show()
  End Sub

  Private Sub cmdUpdateDNS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateDNS.Click
    ' Only acts while the first tab of RightTab is showing. The local DNS cache is flushed before
    ' UpdateSelectedDNS starts on its own thread.
    If RightTab.SelectedIndex = 0 Then
      FlushDNS()
      Dim t As New Threading.Thread(AddressOf UpdateSelectedDNS)
      t.Start()
    End If
  End Sub

  Private Sub GetVerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetVerToolStripMenuItem.Click
    Dim Computers() As String = GetSelectedComputers(True)
    If Computers Is Nothing Then Exit Sub
    Dim sys As New clsNewRemoteInfo
    ' The information request runs on the UI thread, so the form waits until GetInfo returns.
    Dim dets As clsNewRemoteInfo.HostDetails = sys.GetInfo(CStr(Computers(0)))
    MsgBox(dets.OSName & " " & dets.OSVersion)
  End Sub

  Private Sub DNSTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles DNSTimer.Elapsed
    ' The timer is stopped first so it cannot fire again while the groups are processed. It is
    ' restarted only after the whole pass finishes.
    DNSTimer.Stop()


    If Not PS.DisableDNSCheck Then
      Dim items As New ArrayList

      items = PS.GetGroupsSimpleAL
      For Each s As String In items
        UpdateDNS(s)
        ' There is a 10-second pause after each group, so six groups take at least a minute before
        ' the timer is restarted.
        Threading.Thread.Sleep(10000)
      Next
      DNSTimer.Start()

    Else
      ' When the check is disabled, the timer is switched off and is not restarted from here.
      DNSTimer.Enabled = False
    End If

  End Sub
 
  Private Sub IPNetworkScanToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IPNetworkScanToolStripMenuItem.Click
    If GroupSelected() Then
      If Not SelectedGroup = "" Then
        StartScan(True, SelectedGroup)
      End If
    End If
  End Sub

  Private Sub cmdRescanGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRescanGroup.Click
    If GroupSelected() Then
      If Not SelectedGroup = "" Then
        StartScan(True, SelectedGroup)
      End If
    End If
  End Sub

  Private Sub cmdPowerShell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPowerShell.Click
    If lstClients.SelectedItems.Count > 0 Then
      Dim l As New ArrayList
      l = SelectedComputers(False)
      Dim computer As lComputer = l.Item(0)
      Dim ComputerD As String = ""
      Dim Command As New Process
      Dim ProcessInfo As ProcessStartInfo = New ProcessStartInfo("powershell.exe")
      ' Double quotes are removed and single quotes are doubled, so the address stays one
      ' single-quoted PowerShell literal. For example, O'Host becomes 'O''Host'.
      Dim SafeAddress As String = Replace(Replace(computer.Address, """", ""), "'", "''")
      ' -NoExit keeps the console open after Enter-PSSession runs.
      ProcessInfo.Arguments = "-NoExit -Command enter-pssession '" & SafeAddress & "'"
      Process.Start(ProcessInfo)
    End If
  End Sub

End Class
