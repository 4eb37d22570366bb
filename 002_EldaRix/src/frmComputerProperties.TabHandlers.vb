Imports System.IO
Imports System.Management

Partial Public Class frmComputerProperties

#Region "Fill lists"
    ''' <summary>
    ''' Thread entry started by the constructor. Lists the folders under ScriptsRoot that hold a
    ''' script.xml; without any, the online-script option is switched off.
    ''' </summary>
    Private Sub FillScripts()
        cmbScripts.Items.Clear()
        Dim path As String = ScriptsRoot
        If Not System.IO.Directory.Exists(path) Then
            Try
                System.IO.Directory.CreateDirectory(path)
            Catch ex As Exception
            End Try
        End If
        Dim DSMR As System.IO.DirectoryInfo()
        Try
            Dim dr As New System.IO.DirectoryInfo(path)
            DSMR = dr.GetDirectories
        Catch ex As Exception
        End Try
        Try
            If DSMR.GetLength(0) > 0 Then
                For I As Integer = 0 To UBound(DSMR)
                    Try
                        If System.IO.File.Exists(DSMR(I).FullName & "\" & "script.xml") Then
                            cmbScripts.Items.Add(DSMR(I).Name)
                        End If
                    Catch ex As Exception
                    End Try
                Next
                Me.cmbScripts.Sorted = True
            Else
                chkOnlineScript.Checked = False
                chkOnlineScript.Enabled = False
            End If
        Catch ex As Exception
            chkOnlineScript.Checked = False
            chkOnlineScript.Enabled = False
        End Try
    End Sub

    Private Sub FillCompanies()
        Dim comp() As String = PS.EnumerateCompanyNames()
        cmbCompany.Items.Clear()
        Try
            For i As Integer = 0 To UBound(comp)
                Try
                    If comp(i) <> "" Then cmbCompany.Items.Add(comp(i))
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Setting SelectedItem raises SelectedIndexChanged, which loads that company's users.
    ''' </summary>
    Private Sub SelectCompany(ByVal Name As String)
        Try
            For i As Integer = 0 To cmbCompany.Items.Count - 1
                If cmbCompany.Items(i) = Name Then
                    cmbCompany.SelectedItem = cmbCompany.Items(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub fillusers()
        cmbUserName.Items.Clear()
        If MyCompany = "" Then Exit Sub
        Try
            Dim Comp As New VNCScanSettings.Company(MyCompany)
            Dim Users() As String = Comp.EnumerateUsers
            For X As Integer = 0 To UBound(Users)
                If Users(X) <> "" Then cmbUserName.Items.Add(Users(X))
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub SelectUser(ByVal Name As String)
        Try
            For i As Integer = 0 To cmbUserName.Items.Count - 1
                If cmbUserName.Items(i) = Name Then
                    cmbUserName.SelectedItem = cmbUserName.Items(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Connection log rows of this computer, oldest first. The image is the connection type
    ''' (0 = VNC, 1 = RDP).
    ''' </summary>
    Private Sub FillLog()
        lstLog.Items.Clear()
        Try
            Dim Logs As New clsConnectionLogs
            For Each cl As clsConnectionLogs.ConnectLog In Logs.GetLogs(ComputerName, m_CurrScanName)
                Dim lItem As New ListViewItem
                lItem.Text = cl.ConnectTime.ToString
                If cl.DisconnectTime.Year > 1 Then
                    lItem.SubItems.Add(cl.DisconnectTime.ToString)
                Else
                    lItem.SubItems.Add("")
                End If
                lItem.SubItems.Add(cl.UserName)
                lItem.SubItems.Add(cl.srcComputer)
                lItem.ImageIndex = cl.ConnectType
                lstLog.Items.Add(lItem)
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' One row per section of GetClientsPath()\host_maint.xml: the section name is the date and
    ''' the key DeleteEntry receives.
    ''' </summary>
    Private Sub FillMaintLogs()
        lstMaintLogs.Items.Clear()
        Try
            Dim XML As New clsXML.Settings("Maint", GetClientsPath() & "\" & ComputerName & "_maint.xml")
            Dim LogSects() As String = XML.GetSectionNames
            For i As Integer = 0 To UBound(LogSects)
                Dim lItem As New ListViewItem
                lItem.Text = LogSects(i)
                lItem.SubItems.Add(XML.GetSettingStr(LogSects(i), "User", ""))
                lItem.SubItems.Add(XML.GetSettingStr(LogSects(i), "Subject", ""))
                lItem.ImageIndex = 0
                lstMaintLogs.Items.Add(lItem)
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Form"
    Private Sub frmComputerProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmComputerProperties_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If ShouldRefresh Then
            RaiseEvent RefreshLists(_Icons)
        End If
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub TabControlEX1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlEX1.SelectedIndexChanged

    End Sub

    Private Sub tbTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTerminal.Click

    End Sub
#End Region

#Region "Network"
    Private Sub chkResolveFromIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResolveFromIP.Click
        Try
            Dim Host As String = Selrolio.CoolStuff.ResolveToHostName(IP1.Value)
            If Host <> "" And Host <> IP1.Value Then
                txtHostName.Text = Host
            Else
                MsgBox("Could not resolve " & IP1.Value & " to a host name.")
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub cmdDNS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDNS.Click
        Try
            Dim IP As String = Selrolio.CoolStuff.ResolveToIP(txtHostName.Text)
            If IP <> "" And IP <> txtHostName.Text Then
                IP1.Value = IP
            Else
                MsgBox("Could not resolve " & txtHostName.Text & " to an IP address.")
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' ARP lookup first; when that gives no address, the adapter list of the host is asked over
    ''' WMI with the stored Windows credentials.
    ''' </summary>
    Private Sub cmdResolveMac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResolveMac.Click
        Dim IPAdd As String = IP1.Value
        Dim MACAdd As String = "00-00-00-00-00-00"
        Me.UseWaitCursor = True
        Try
            MACAdd = clsNetwork.clsStuff.GetMac(IPAdd)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        If MACAdd = "" Or MACAdd = "00-00-00-00-00-00" Then
            MACAdd = "00-00-00-00-00-00"
            Try
                Dim op As New ConnectionOptions
                Dim wmiScope As ManagementScope
                Dim userName As String() = GetUserName(m_CurrScanName, ComputerName)
                If Not userName(0) = "" And Not userName(1) = "" Then
                    op.Username = userName(0)
                    op.Password = userName(1)
                    wmiScope = New ManagementScope("\\" & IPAdd & "\root\cimv2", op)
                Else
                    wmiScope = New ManagementScope("\\" & IPAdd & "\root\cimv2")
                End If
                Dim osearch As New ManagementObjectSearcher(wmiScope, New ObjectQuery("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = 1"))
                For Each wmiObj As ManagementObject In osearch.Get()
                    Try
                        Dim ips() As String = wmiObj.Properties.Item("IPAddress").Value
                        If ips(0) = IPAdd Then
                            Dim m As String = wmiObj.Item("MacAddress").ToString
                            If m <> "" Then MACAdd = Replace(m, ":", "-")
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        End If
        Me.UseWaitCursor = False
        If MACAdd = "00-00-00-00-00-00" Then
            MsgBox("Could not find the MAC address of " & IPAdd & ".")
        Else
            txtMAC.Text = MACAdd
        End If
    End Sub
#End Region

#Region "VNC and Terminal Services"
    Private Sub chkCommandLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommandLine.CheckedChanged
        txtCommandLine.Enabled = chkCommandLine.Checked
    End Sub

    Private Sub chkOverrideAction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideAction.CheckedChanged
        cmbLaunchAction.Enabled = chkOverrideAction.Checked
    End Sub

    Private Sub chkOverrideTS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideTS.CheckedChanged
        grpRDP.Enabled = chkOverrideTS.Checked
    End Sub

    Private Sub cmdBrowseForViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseForViewer.Click
        Dim dlg As New OpenFileDialog
        dlg.FileName = "vncviewer"
        dlg.DefaultExt = ".exe"
        dlg.Filter = "Executables|*.exe"
        dlg.InitialDirectory = Application.StartupPath
        dlg.CheckFileExists = True
        dlg.ShowDialog()
        If System.IO.File.Exists(dlg.FileName) Then
            Me.txtViewerPath.Text = dlg.FileName
        End If
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Dim previewSize As New Size
        Select Case Me.TrackBar1.Value
            Case 0
                previewSize.Height = 30
                previewSize.Width = 30
                Me.lblResolution.Text = "640x480"
            Case 1
                previewSize.Height = 40
                previewSize.Width = 40
                Me.lblResolution.Text = "800x600"
            Case 2
                previewSize.Height = 50
                previewSize.Width = 50
                Me.lblResolution.Text = "1024x768"
            Case 3
                previewSize.Height = 60
                previewSize.Width = 60
                Me.lblResolution.Text = "1280x1024"
            Case Else
                previewSize.Height = 60
                previewSize.Width = 60
                Me.lblResolution.Text = "Fit to Screen"
        End Select
        Me.MonitorPic.Size = previewSize
    End Sub

    Private Sub txtRDPPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRDPPassword.TextChanged

    End Sub

    ''' <summary>
    ''' The caption set by FillValues tells which way the button works. Only enabling has a
    ''' routine (frmEnableRDP).
    ''' </summary>
    Private Sub cmdEnableTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnableTS.Click
        Try
            If cmdEnableTS.Text = "Disable Terminal Services" Then
                MsgBox("Terminal Services can only be enabled from here.")
            Else
                Dim rdp As New frmEnableRDP(ComputerName)
                rdp.Show()
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Background scans"
    Private Sub chkInheritbgScans_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInheritbgScans.CheckedChanged
        chkNoBackgroundScans.Enabled = Not chkInheritbgScans.Checked
        grpBgScans.Enabled = Not chkInheritbgScans.Checked
    End Sub

    Private Sub chkOfflineEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOfflineEmail.Click
        Try
            ' Click fires after Checked has changed, so a tick is undone when the program has no
            ' email settings.
            If chkOfflineEmail.Checked = True Then
                If PS.SMTPServer = "" Or PS.FromAddress = "" Then
                    MsgBox("To use this feature, you will need to supply email settings in the main program preferences.")
                    chkOfflineEmail.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkOnlineEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlineEmail.Click
        Try
            If chkOnlineEmail.Checked = True Then
                If PS.SMTPServer = "" Or PS.FromAddress = "" Then
                    MsgBox("To use this feature, you will need to supply email settings in the main program preferences.")
                    chkOnlineEmail.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Inventory"
    Private Sub cmbCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompany.SelectedIndexChanged
        MyCompany = cmbCompany.Text
        fillusers()
    End Sub

    Private Sub cmbUserName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUserName.SelectedIndexChanged
        Myuser = cmbUserName.Text
        If Myuser = "" Or MyCompany = "" Then Exit Sub
        Try
            Dim User As New VNCScanSettings.Users(Myuser, MyCompany)
            txtFullName.Text = Trim(User.FirstName & " " & User.LastName)
            txtEmail.Text = User.EmailAddress
            txtTelephone.Text = User.Telephone
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        UserInfo = New frmUserProperties
        UserInfo.LoadUser(cmbUserName.Text, MyCompany)
        UserInfo.Show()
    End Sub

    Private Sub UserInfo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles UserInfo.Closed
        Dim LastUser As String = Myuser
        fillusers()
        SelectUser(LastUser)
    End Sub

    Private Sub txtLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged
        ShouldRefresh = True
    End Sub

    Private Sub txtPurchaseDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurchaseDate.TextChanged
        ShouldRefresh = True
    End Sub
#End Region

#Region "Logs"
    Private Sub cmdNewEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewEntry.Click
        NewEntry = New frmNewEntry(ComputerName, m_CurrScanName)
        NewEntry.Show()
    End Sub

    Private Sub NewEntry_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewEntry.Closed
        FillMaintLogs()
    End Sub

    Private Sub NewEntry_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewEntry.Disposed
        FillMaintLogs()
    End Sub

    Private Sub cmdDeleteEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteEntry.Click
        If lstMaintLogs.SelectedItems.Count < 1 Then Exit Sub
        If MsgBox("Are you sure that you want to delete the selected log item(s)?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then Exit Sub
        Try
            Dim Logs As New VNCScanSettings.MaintenanceLogs(ComputerName)
            For i As Integer = 0 To lstMaintLogs.SelectedItems.Count - 1
                Logs.DeleteEntry(lstMaintLogs.SelectedItems(i).Text)
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        FillMaintLogs()
    End Sub

    ''' <summary>
    ''' Shows every key stored under the entry's section.
    ''' </summary>
    Private Sub lstMaintLogs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMaintLogs.DoubleClick
        If lstMaintLogs.SelectedItems.Count < 1 Then Exit Sub
        Try
            Dim Sect As String = lstMaintLogs.SelectedItems(0).Text
            Dim XML As New clsXML.Settings("Maint", GetClientsPath() & "\" & ComputerName & "_maint.xml")
            Dim ar(,) As String = XML.GetSettingAll(Sect)
            Dim txt As String = Sect & vbCrLf & vbCrLf
            For i As Integer = 0 To ar.GetUpperBound(0)
                If ar(i, 0) <> "" Then txt &= ar(i, 0) & ": " & ar(i, 1) & vbCrLf
            Next
            MsgBox(txt, MsgBoxStyle.OkOnly, ComputerName)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub cmdPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintList.Click
        Try
            Dim logs As New VNCScanSettings.MaintenanceLogs(ComputerName)
            WriteReport(logs.GetLogsText)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Sub cmdPrintConnectionLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintConnectionLogs.Click
        Try
            Dim logs As New clsConnectionLogs
            WriteReport(logs.GetLogsText(ComputerName, m_CurrScanName))
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text to report.txt beside the program and opens it in Notepad.
    ''' </summary>
    Private Sub WriteReport(ByVal txt As String)
        Try
            Dim writer As New StreamWriter(Application.StartupPath & "\report.txt")
            writer.Write(txt)
            writer.Close()
            Try
                Process.Start("notepad.exe", Application.StartupPath & "\report.txt")
            Catch ex As Exception
                DW(ex.ToString)
            End Try
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
#End Region

End Class
