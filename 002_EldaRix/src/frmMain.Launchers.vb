' Event handlers and helpers on the main form that act on the computers selected in the client
' list and the group chosen in the tree. They launch remote sessions, deployment, custom command
' batches, snapshots, imports and exports, and Active Directory lookups. Most actions read the
' current group from SelectedGroup and the chosen machines from SelectedComputers or
' GetSelectedComputers. Handlers that change stored data do not redraw the list directly: they set
' ShouldRefresh, and RefreshTimer_Elapsed later calls RefreshClients and clears the flag.
' Deployment and custom commands both restart CleanTempTimer so its five-minute period counts from
' the latest launch.
Imports System.Data
Imports DevComponents.DotNetBar
Imports System.Windows.Forms


Imports System.Management
Imports System.ServiceProcess.ServiceController
Imports System.xml

Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.ComponentModel
Imports System.IO.Ports

Imports System.Runtime.InteropServices
Imports MSTSCLib
Imports System.Runtime.Remoting.Messaging


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Launcher Methods"


    ''' <summary>
    ''' Builds the list of group names and confirmed target addresses, then hands both to a
    ''' deployment form. It only proceeds when a deployment profile exists and the push file is set
    ''' and present on disk. Otherwise it either shows a message or opens the profile selector.
    ''' </summary>
    Private Sub DeployToSelected()
        Module1.FlushDNS()
        Dim arr As New ArrayList
        Try
            Dim tn As TreeNode
            ' Collects the text of every child under the first root node of the groups tree. If
            ' the tree has no root, the exception is swallowed and the list stays empty.
            For Each tn In Me.GroupsTree.Nodes(0).Nodes

                arr.Add(tn.Text)
            Next

        Catch ex As Exception

        End Try
        ' Stopping and starting the timer restarts its countdown, so the 5 * 60000 ms (300000 ms,
        ' five minutes) period is measured from this launch.
        CleanTempTimer.Stop()
        CleanTempTimer.Interval = 5 * 60000
        CleanTempTimer.Start()
        If ProfilesExist() Then
            ' An empty PushPath or a path that no longer exists ends the deployment before any
            ' computer is examined.
            If PushPath = "" Or Not File.Exists(PushPath) Then
                MsgBox(GetLang("msg24"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Dim IPs As New ArrayList
            IPs = SelectedComputers(False)

            Dim i As Integer
            Dim dLog As New ArrayList
            Dim teComputer As lComputer
            Try
                ' Computers that did not answer a ping are added only if the user answers Yes.
                ' Computers that did answer are added without asking.
                For i = 0 To IPs.Count
                    Dim sdt As Object = IPs.Item(i)
                    If sdt Is Nothing Then
                        teComputer = Nothing
                    Else
                        teComputer = CType(sdt, lComputer)
                    End If
                    Try
                        If teComputer.Pinged = False Then
                            Select Case MsgBox(GetLang("msg18") & teComputer.Address & GetLang("msg25"), vbYesNo, GetLang("msg18"))
                                Case MsgBoxResult.Yes
                                    dLog.Add(teComputer.Address)
                                Case MsgBoxResult.No
                            End Select
                        Else
                            dLog.Add(teComputer.Address)
                        End If

                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try


            ' The form receives only the addresses collected in dLog, plus the selected group and
            ' the group names. Its StatusText event is routed to DeployText so progress shows on
            ' this form.
            mf = New frmDeployVNC(dLog, "", SelectedGroup, arr)
            AddHandler mf.StatusText, AddressOf DeployText
            mf.Show()




        Else
            MsgBox("You have not yet created any deployment profiles.  I will open the deployment profile editor for you so that you can create one.")
            Dim pp As New frmSelectProfile
            pp.Show()
        End If
    End Sub


    Private Sub cmbScripts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub
    ''' <summary>
    ''' While the navigator is maximized, the right panel is kept at no more than 250 pixels wide.
    ''' For example, with a container 1000 wide and the panel grown to 300, the splitter is moved
    ''' back to 750.
    ''' </summary>
    Private Sub SplitContainer2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        If OutlookNavigator1.Maximalized Then
            If SplitContainer2.Panel2.Width > 250 Then
                SplitContainer2.SplitterDistance = SplitContainer2.Width - 250
            End If

        End If

    End Sub
    ''' <summary>
    ''' Opens the new-command dialog with empty defaults. Only on OK does it store the command's
    ''' line, name, subfolder and keep-open flag, and then FillCommands reloads the list so the new
    ''' entry appears.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim dlg As New dlgNewCommand("", "", False, "")
        Dim res As DialogResult
        res = dlg.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then

            Dim cc As New VNCScanSettings.CustomCommands
            cc.AddCommand(dlg.CommandLine, dlg.CommandName, dlg.Subfolder, dlg.KeepOpen)
            Me.FillCommands()
        End If
    End Sub

#End Region


#Region "Custom Commands"
    ''' <summary>
    ''' Writes one batch line per selected computer into tmpcmd.cmd in the program folder, then runs
    ''' that file through the shell. Each line is the stored command with its placeholders replaced
    ''' by that computer's escaped details. A maintenance log entry is added for every computer in
    ''' the selection.
    ''' </summary>
    Private Sub RunCustomCommand(ByVal CommandName As String)
        CleanTempTimer.Stop()
        CleanTempTimer.Interval = 5 * 60000
        CleanTempTimer.Start()
        Dim c As Integer = 0
        Dim SelectedComputers As New ArrayList
        SelectedComputers = Me.SelectedComputers(False)
        Dim sCommand As String
        Dim ComputerX As lComputer
        ' The StreamWriter creates or overwrites the batch file, so only commands from this run
        ' are in it.
        Dim m As New System.IO.StreamWriter(Application.StartupPath & "\tmpcmd.cmd")
        Dim CommandWindowOpen As Boolean = False
        Dim cc As New VNCScanSettings.CustomCommands()
        Dim mac As String
        Dim ip As String
        Dim username As String
        Dim host As String
        Dim comm As String

        For c = 0 To SelectedComputers.Count - 1
            Dim sdt As Object = SelectedComputers.Item(c)
            If sdt Is Nothing Then
                ComputerX = Nothing
            Else
                ComputerX = CType(sdt, lComputer)
            End If

            ' A computer is used if it has either a host name or an IP address. Computers with
            ' neither produce no batch line.
            If Not ComputerX.HostName = "" Or Not ComputerX.IPAddress = "" Then

                Dim CN = (CommandName)

                sCommand = cc.GetSettingstr(CN, "Command", "")
                Try
                    ' The setting is read back as a string and converted to Boolean. If the
                    ' conversion fails, the previous value (initially False) is kept. Because CN
                    ' is the same for every computer, each pass reads the same value.
                    CommandWindowOpen = cc.GetSettingstr(CN, "commandwindowopen", False)
                Catch ex As Exception

                End Try

                Try
                    ' MAC, IP, last user, computer name and comment are looked up from the stored
                    ' group data by host name. Dashes in the MAC are turned into colons, so
                    ' 00-11-22 becomes 00:11:22.
                    mac = gComputer.Mac(ComputerX.HostName, SelectedGroup)
                    mac = Replace(mac, "-", ":")
                    ip = gComputer.IPAddress(ComputerX.HostName, SelectedGroup)
                    username = Trim(gComputer.lastuser(ComputerX.HostName, SelectedGroup))
                    host = gComputer.Computer(ComputerX.HostName, SelectedGroup)
                    comm = gComputer.Comments(ComputerX.HostName, SelectedGroup)
                Catch ex As Exception

                End Try

                If Not sCommand = "" Then

                    ' Every value is escaped before substitution, so characters in stored data
                    ' cannot break the batch line or start another command.
                    Dim bAddress As String = EscapeBatchValue(ComputerX.Address)
                    Dim bHost As String = EscapeBatchValue(host)
                    Dim bMac As String = EscapeBatchValue(mac)
                    Dim bUser As String = EscapeBatchValue(Trim(username))
                    Dim bIp As String = EscapeBatchValue(ip)
                    Dim bComm As String = EscapeBatchValue(comm)

                    ' Only the all-upper and all-lower spellings of each placeholder are replaced;
                    ' mixed-case forms are left as written. %host% and %hostname% do not clash,
                    ' because the closing percent sign is part of each token.
                    sCommand = Replace(sCommand, "%host%", bAddress)
                    sCommand = Replace(sCommand, "%HOST%", bAddress)
                    sCommand = Replace(sCommand, "%HOSTNAME%", bHost)
                    sCommand = Replace(sCommand, "%hostname%", bHost)
                    sCommand = Replace(sCommand, "%MAC%", bMac)
                    sCommand = Replace(sCommand, "%mac%", bMac)
                    sCommand = Replace(sCommand, "%USERNAME%", bUser)
                    sCommand = Replace(sCommand, "%username%", bUser)
                    sCommand = Replace(sCommand, "%IP%", bIp)
                    sCommand = Replace(sCommand, "%ip%", bIp)
                    sCommand = Replace(sCommand, "%COMMENT%", bComm)
                    sCommand = Replace(sCommand, "%comment%", bComm)
                    ' The program path is wrapped in double quotes so a folder with spaces stays
                    ' one argument. GroupsPath is inserted as it stands.
                    sCommand = Replace(sCommand, "%PROGPATH%", """" & Application.StartupPath & """")
                    sCommand = Replace(sCommand, "%progpath%", """" & Application.StartupPath & """")
                    sCommand = Replace(sCommand, "%GROUPSPATH%", GroupsPath)
                    sCommand = Replace(sCommand, "%groupspath%", GroupsPath)
                    sCommand = Replace(sCommand, "%GROUP%", EscapeBatchValue(SelectedGroup))
                    sCommand = Replace(sCommand, "%group%", EscapeBatchValue(SelectedGroup))

                    m.WriteLine(sCommand)


                End If
            End If
            ' A log entry is written for each computer in the loop, including one that was skipped
            ' or whose command was empty. It uses whatever sCommand holds at that point.
            Dim MLog As New VNCScanSettings.MaintenanceLogs(ComputerX.HostName)
            MLog.AddLog(ComputerX.HostName, "Custom Tool Usage Log", "Command Line: " & sCommand)
        Next
        ' With the window kept open, the script pauses for a keypress before deleting itself.
        ' Otherwise it deletes itself and exits, so the console closes on its own.
        If CommandWindowOpen Then
            m.WriteLine("pause")
            m.WriteLine("del """ & Application.StartupPath & "\tmpcmd.cmd""")
        Else
            m.WriteLine("del """ & Application.StartupPath & "\tmpcmd.cmd""")
            m.WriteLine("exit")

        End If
        ' The file must be flushed and closed before Shell runs it, or cmd may find it incomplete
        ' or locked.
        m.Flush()
        m.Close()


        Shell("""" & Application.StartupPath & "\tmpcmd.cmd""", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Makes a value safe to place inside a cmd batch line and returns an empty string for Nothing.
    ''' A percent sign is doubled, because batch files read %% as a literal %: "50%" becomes "50%%".
    ''' Each of ^ &amp; | &lt; &gt; ( ) and the double quote gets a caret in front: "A&amp;B"
    ''' becomes "A^&amp;B". CR and LF become spaces so the value cannot end the line early. All
    ''' other characters pass through unchanged.
    ''' </summary>
    Private Shared Function EscapeBatchValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each ch As Char In value
            Select Case ch
                Case "%"c
                    sb.Append("%%")
                Case "^"c, "&"c, "|"c, "<"c, ">"c, "("c, ")"c, """"c
                    sb.Append("^"c).Append(ch)
                Case ControlChars.Cr, ControlChars.Lf
                    sb.Append(" "c)
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function
#End Region

#Region "Actionset"
    Private Sub lnkEditCommands_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.CustomCommandsEditor = New frmAddCommand
        Me.CustomCommandsEditor.Show()
    End Sub
    Private Sub lblEditScripts_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.ScriptEditForm = New frmEditScripts
        Me.ScriptEditForm.Show()
    End Sub

    ''' <summary>
    ''' Collapses the navigator by moving the splitter to 25 pixels from the right edge, leaving a
    ''' thin strip visible.
    ''' </summary>
    Private Sub AccessNavigator1_Minimalize(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SplitContainer2.SplitterDistance = Me.SplitContainer2.Width - 25

    End Sub

    ''' <summary>
    ''' Restores the navigator by placing the splitter at a fixed 200 pixels from the left.
    ''' </summary>
    Private Sub AccessNavigator1_Restore(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SplitContainer2.SplitterDistance = 200
    End Sub

    Private Sub lnkNewScript_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

#End Region
    ''' <summary>
    ''' Acts only when the first tab of RightTab is showing. After starting the VNC session, it
    ''' stamps the ninth column (index 8) of the first selected client with the current date and
    ''' time. If nothing is selected or the row has fewer columns, the exception is swallowed and no
    ''' stamp is written.
    ''' </summary>
    Private Sub VNCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VNCToolStripMenuItem.Click, Clients3_1.Click
        Dim tb As Integer
        tb = Me.RightTab.SelectedIndex
        If tb = 0 Then
            ConnectToVNC(False)
            Try
                Dim a As ListViewItem.ListViewSubItem = Me.lstClients.SelectedItems.Item(0).SubItems.Item(8)
                a.Text = Now.ToShortDateString & " " & Now.ToShortTimeString
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts a terminal-services session for the selection, then stamps the first selected row's
    ''' ninth column with the current date and time. Unlike the VNC handler, it does not check which
    ''' tab is showing.
    ''' </summary>
    Private Sub RDPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RDPToolStripMenuItem.Click
        ConnectToSelectedTS()
        Try
            Dim a As ListViewItem.ListViewSubItem = Me.lstClients.SelectedItems.Item(0).SubItems.Item(8)
            a.Text = Now.ToShortDateString & " " & Now.ToShortTimeString
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SSHToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSHToolStripMenuItem1.Click
        ConnectToSSH()
    End Sub

    ''' <summary>
    ''' Same VNC launch and last-connected stamp as the menu handler, but without the tab check.
    ''' </summary>
    Private Sub cmdVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVNC.Click
        ConnectToVNC(False)
        Try
            Dim a As ListViewItem.ListViewSubItem = Me.lstClients.SelectedItems.Item(0).SubItems.Item(8)
            a.Text = Now.ToShortDateString & " " & Now.ToShortTimeString
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdRDP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRDP.Click
        ConnectToSelectedTS()
        Try
            Dim a As ListViewItem.ListViewSubItem = Me.lstClients.SelectedItems.Item(0).SubItems.Item(8)
            a.Text = Now.ToShortDateString & " " & Now.ToShortTimeString
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSSH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSSH.Click
        ConnectToSSH()
    End Sub

    ''' <summary>
    ''' Exports the selected computers to the XML file chosen in the save dialog, offering
    ''' "&lt;group&gt; computer export.xml" as the name. WriteFile's returned string is not used.
    ''' Afterwards Explorer is opened on the c:\temp folder.
    ''' </summary>
    Private Sub ExportComputersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportComputersToolStripMenuItem.Click
        Dim ipArray As New ArrayList
        ipArray = SelectedComputers(False)

        Dim s As New System.Windows.Forms.SaveFileDialog
        With s
            .Title = "Save your XML file"
            .Filter = "XML Files|*.xml"
            .FileName = SelectedGroup & " computer export.xml"
            .ShowDialog()
        End With

        Dim ec As New ExportComputers(ipArray, SelectedGroup, s.FileName)
        Dim a As String = ec.WriteFile
        System.Diagnostics.Process.Start("explorer.exe", "/e c:\temp")

    End Sub

    ''' <summary>
    ''' Accepts a drag only when it carries a list of files. Anything else shows the no-drop cursor
    ''' and never reaches DragDrop.
    ''' </summary>
    Private Sub lstClients_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstClients.DragEnter

        'See if dragged data is in the form of a list of files 
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.All
        Else

            e.Effect = DragDropEffects.None

        End If

    End Sub

    ''' <summary>
    ''' Shows each dropped file path in its own message box. Errors from the data cast are
    ''' swallowed.
    ''' </summary>
    Private Sub lstClients_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstClients.DragDrop

        Try

            Dim files As String()
            files = e.Data.GetData("FileDrop", False)
            Dim s As String
            Dim i As Integer
            For i = 0 To files.Length - 1
                s = files(i)
                MsgBox(s)
            Next
        Catch ex As Exception

        End Try

    End Sub




    Private Sub tbNewComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Blank1.Click
        AddNewComputer()
    End Sub

    ''' <summary>
    ''' Does nothing when no group is selected. Otherwise it opens the properties form with an empty
    ''' first argument and the current group.
    ''' </summary>
    Private Sub AddNewComputer()
        If SelectedGroup = "" Then Exit Sub
        Me.ComputerPropertiesForm = New frmComputerProperties
        ComputerPropertiesForm.init("", SelectedGroup)
        ComputerPropertiesForm.Show()
    End Sub

    Private Sub ImportFromXMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ImportXML = New frmImportFromGroupsXML()
        ImportXML.TopMost = True
        ImportXML.Show()
    End Sub

    Private Sub FromGroupsxmlFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromGroupsxmlFileToolStripMenuItem.Click
        Me.ImportXML = New frmImportFromGroupsXML
        Me.ImportXML.TopMost = True
        Me.ImportXML.Show()
    End Sub

    ''' <summary>
    ''' When the XML import form is disposed, the scan name list is reloaded and ShouldRefresh is
    ''' set, so the refresh timer redraws the client list.
    ''' </summary>
    Private Sub ImportXML_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportXML.Disposed
        FillScanNames()
        ShouldRefresh = True
    End Sub

    ''' <summary>
    ''' Turns the scan timer back on once a background scan reports it has finished, and has the
    ''' list show what it stored.
    ''' </summary>
    Private Sub bgScanner_Finished() Handles bgScanner.Finished
        tmScan.Enabled = True
        ShouldRefresh = True

    End Sub

    ''' <summary>
    ''' Lets the user pick a connection log XML file, starting in the settings folder, and reads its
    ''' section names. The loop only builds a partial query string per non-empty section and does
    ''' not execute it.
    ''' </summary>
    Private Sub ImportOldCoonectionLogsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportOldCoonectionLogsToolStripMenuItem.Click
        Dim ofd As New System.Windows.Forms.OpenFileDialog
        ofd.InitialDirectory = PS.SettingsRoot
        ofd.FileName = "connectionlogs.xml"
        ofd.Title = "Locate ConnectionLogs.xml File"
        ofd.Multiselect = False
        ofd.ShowDialog()
        ' Cancelling the dialog leaves no existing file to open, so nothing further happens.
        If System.IO.File.Exists(ofd.FileName) Then

            Dim connectionsFile As String = ofd.FileName

            Dim Settings As New clsXML.Settings("connections", connectionsFile)
            Dim sAl As New ArrayList
            sAl = Settings.GetSectionNamesAL
            If sAl.Count > 0 Then

                Dim Sql As String

                For Each sff As String In sAl
                    If Not sff = "" Then
                        Sql = "SELECT * "


                    End If

                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a change to disconnected is recorded. A connect report makes no log entry.
    ''' </summary>
    Private Sub TermTab_ConnectionUpdate(ByVal connected As Boolean, ByVal Address As String, ByVal Group As String, ByVal ConnectTime As String)
        If Not connected Then Me.cLog.DisconnectAction(Address, Group, ConnectTime)
    End Sub

    ''' <summary>
    ''' Both status sources raise this event, and each one is recorded as a disconnect with the
    ''' reported time.
    ''' </summary>
    Private Sub ConnectStatus_ConnectionEvent(ByVal Computer As String, ByVal Group As String, ByVal ConnectionTime As String) Handles ConnectStatusOld.ConnectionEvent, ConnectStatus.ConnectionEvent
        Me.cLog.DisconnectAction(Computer, Group, ConnectionTime)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Me.CustomCommandsEditor = New frmAddCommand
        Me.CustomCommandsEditor.Show()

    End Sub

    Private Sub DefaultConnectActiomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultConnectActiomToolStripMenuItem.Click

        ' The connect-action form opens only when UBound is above zero, which means at least two
        ' computers are selected. Exceptions, such as from an empty array, are swallowed.
        Dim cps() As String = GetSelectedComputers(False)
        Try


            If UBound(cps) > 0 Then
                Dim cp As New ArrayList
                cp.AddRange(cps)
                Dim cf As New frmConnectAction(cp, SelectedGroup)
                AddHandler cf.Completed, AddressOf ConnectActionDone
                cf.Show()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ConnectActionDone(ByVal Group As String)

    End Sub

    Private Sub ImportCSV_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles ImportCSV.FormClosed
        FillScanNames()

    End Sub

    Private Sub tbRefreshGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRefreshGroups.Click
        FillScanNames()
        FillDomains()
    End Sub


    ''' <summary>
    ''' Collects the text of every selected row and opens one new-entry form for all of them in the
    ''' current group. It is kept on top of other windows. With no selection, nothing opens.
    ''' </summary>
    Private Sub QuickMaintenanceLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickMaintenanceLogToolStripMenuItem.Click

        Dim ar As New ArrayList
        If Me.lstClients.SelectedItems.Count > 0 Then
            Dim a As System.Windows.Forms.ListViewItem
            For Each a In Me.lstClients.SelectedItems
                ar.Add(a.Text)
            Next
            Dim maint As New frmNewEntry(ar, SelectedGroup)
            maint.Show()
            maint.TopMost = True
        End If
    End Sub

    Private Sub AddNewDomainGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNewDomainGroupToolStripMenuItem.Click
        Dim dlg As New dlgNewADGroup
        dlg.ShowDialog()
    End Sub

    Private Sub cmdRunCommand_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub LinkLabel3_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub RefreshComputerDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshComputerDataToolStripMenuItem.Click

    End Sub

    Private Sub RescanSelectedComputerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RescanSelectedComputerToolStripMenuItem.Click
        RescanSelectedComputers()

    End Sub

    ''' <summary>
    ''' Runs only on the first tab. The DNS cache is flushed first so the lookups that follow see
    ''' fresh records. UpdateSelectedDNS then runs on its own thread so the form stays responsive
    ''' during the lookups.
    ''' </summary>
    Private Sub Clients7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clients7.Click
        If Me.RightTab.SelectedIndex = 0 Then
            FlushDNS()
            Dim td As New Thread(AddressOf UpdateSelectedDNS)
            td.Start()
        End If
    End Sub

    ''' <summary>
    ''' Requires a default domain in the settings. For each selected row, it reads the Active
    ''' Directory description for that name and saves it as the computer's comment in the current
    ''' group, then sets ShouldRefresh so the list shows the new comments.
    ''' </summary>
    Private Sub RefreshCommentFromADToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshCommentFromADToolStripMenuItem.Click
        If Not PS.DefaultDomainName = "" Then
            Dim t As String

            Dim ads As New clsActiveDirectory
            For Each lv As ListViewItem In Me.lstClients.SelectedItems
                t = ads.GetADDesc(lv.Text, PS.DefaultDomainName)
                Dim cs As New VNCScanSettings.ClientSettings
                cs.Comments(lv.Text, SelectedGroup) = t


            Next
            ShouldRefresh = True


        Else
            MsgBox("Please go into the main program settings and configure your Active Directory and Identy settings for this feature to work")

        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        RefreshClients()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs RemoteScriptThread on a separate named thread so the form's thread is not held while it
    ''' works.
    ''' </summary>
    Private Sub cmdTelnet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTelnet.Click
        Dim t As New Thread(AddressOf RemoteScriptThread)
        t.Name = "SelrolioRemoteCommandPrompt"
        t.Start()
    End Sub

    ''' <summary>
    ''' Flips the menu check and writes the same value to the Active Directory setting of the group
    ''' whose tree node is selected, keeping the menu and the stored setting in step.
    ''' </summary>
    Private Sub mnuUseActiveDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUseActiveDirectory.Click
        If mnuUseActiveDirectory.Checked = True Then
            mnuUseActiveDirectory.Checked = False
            GroupSettings.IsActiveDirectory(Me.GroupsTree.SelectedNode.Text) = False
        Else
            mnuUseActiveDirectory.Checked = True
            GroupSettings.IsActiveDirectory(Me.GroupsTree.SelectedNode.Text) = True
        End If
    End Sub

    Private Sub RightTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightTab.SelectedIndexChanged
        CaptureTermControl()
    End Sub

    ''' <summary>
    ''' When the terminal tab or page is disposed, the tab control is switched back to its first tab
    ''' while hidden, then shown again.
    ''' </summary>
    Private Sub TermTab_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TermTab.Disposed, tPage.Disposed
        Me.RightTab.Visible = False
        Me.RightTab.SelectedIndex = 0
        Me.RightTab.Visible = True
    End Sub


    ''' <summary>
    ''' Opens one snapshot form for each non-empty name returned for the current group. If no list
    ''' is returned, it exits at once.
    ''' </summary>
    Private Sub cmdSnapshot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSnapshot.Click
        Dim fg As String = SelectedGroup
        Dim s As Integer

        Dim cp() As String = GetSelectedComputers(True)
        If cp Is Nothing Then Exit Sub


        For s = 0 To UBound(cp)
            If Not cp(s) = "" Then
                Dim f As New frmSnapShot(cp(s), fg)
                f.Show()
            End If
        Next
    End Sub

    Private Sub ActiveDirectoryPickerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveDirectoryPickerToolStripMenuItem.Click
        AddFromAD()

    End Sub

    ''' <summary>
    ''' Timer callback that acts on the ShouldRefresh flag set by the import, scan and comment
    ''' handlers. Several requests between ticks lead to a single RefreshClients call, and clearing
    ''' the flag afterwards stops it from repeating on later ticks.
    ''' </summary>
    Private Sub RefreshTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles RefreshTimer.Elapsed
        If ShouldRefresh Then
            RefreshClients()
            ShouldRefresh = False
        End If

    End Sub

    Private Sub AddManuallyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddManuallyToolStripMenuItem.Click
        AddNewComputer()
    End Sub

    Private Sub ActiveDirectoryPickerToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveDirectoryPickerToolStripMenuItem1.Click
        AddFromAD()
    End Sub
End Class
