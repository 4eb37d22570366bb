Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.Net
Imports System.Windows.Forms.ListView
Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports IPAddressControlLib
Imports DevComponents.DotNetBar


Partial Public Class frmComputerProperties
    Inherits System.Windows.Forms.Form

    Public Sub init(ByVal _ComputerName As String, ByVal _ScanName As String)
        Try
            m_CurrScanName = _ScanName
            If _ComputerName = "" Then 'we are creating a new computer
                NewComputer = True
                ComputerName = "New Computer"
            Else
                ComputerName = _ComputerName
                NewComputer = False
            End If

            If NewComputer = False Then 'set captions/caption bar
                Text = _ComputerName & " properties (" & _ScanName & ")"
                FillValues()

            Else
                Text = "New Computer for " & _ScanName

                FillDefaultValues()
            End If
            Show()
        Catch ex As Exception
            MsgBox("Can not set up database.  Probably a bad file path.", MsgBoxStyle.OkOnly, ex.ToString)
            Me.Close()
        End Try
    End Sub


    Private Sub FillComputerStuff()
        Try
            Dim osVersion, osName As String
            Dim test As New Selrolio.clsWMI(ComputerName)
            If test.OsName <> "" Then
                Dim parts() As String = Split(test.OsName, "|")
                Try
                    osName = parts(0)
                    osVersion = parts(1)
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            Try

            Catch
            End Try

        End Try
    End Sub

    Private Sub FillDefaultValues()
        Dim i As Integer
        Dim fld As New DirectoryInfo(System.Windows.Forms.Application.StartupPath & "\icons")
        Dim fi() As FileInfo
        fi = fld.GetFiles("*.ico")
        For i = 0 To UBound(fi)
            Dim ico As New Drawing.Icon(fi(i).FullName)
            LargeImageList.Images.Add(ico)
            ico.Dispose()
        Next i

        IconCount = UBound(fi)
        lblPreview.ImageList = LargeImageList
        txtIconNumber.Minimum = 0
        txtIconNumber.Maximum = IconCount
        txtIconNumber.Value = CurrLabelIndex
        lblPreview.ImageIndex = CurrLabelIndex

        txtHostName.Text = ComputerName
        IP1.Value = "0.0.0.0"
        StartIP = "0.0.0.0"
        txtPortNumber.Text = "5900"
        txtRDPPort.Text = "3389"
        AddLaunchActions()
        'fill combo box with launch action
        Dim cmds As New clsXML.Settings("Commands", GetCommandsPath)
        Dim sect As Array = cmds.GetSectionNames
        If sect.Length > 0 Then
            For i = 0 To UBound(sect)
                If cmds.GetSettingStr(sect(i), "Name") <> "" Then
                    cmbLaunchAction.Items.Add(cmds.GetSettingStr(sect(i), "Name"))
                End If
            Next
        End If
        Try
            cmbLaunchAction.SelectedIndex = 0
        Catch ex As Exception
        End Try

        FillCompanies()
        Me.UseWaitCursor = False
    End Sub


    Private Sub AddLaunchActions()
        'add the user created commands to the list

        cmbLaunchAction.Items.Clear()
        cmbLaunchAction.Items.Add("VNC Viewer")
        cmbLaunchAction.Items.Add("Terminal Services Client")
        cmbLaunchAction.Items.Add("Telnet (Putty)")
        cmbLaunchAction.Items.Add("SSH (Putty)")
        cmbLaunchAction.Items.Add("Web Browser (80)")
        cmbLaunchAction.Items.Add("Web Browser (443)")
    End Sub

    Private Sub FillValues()
        On Error Resume Next
        Me.UseWaitCursor = True

        'load image values
        Dim i As Integer

        CurrLabelIndex = mComputer.Icon(ComputerName, m_CurrScanName)

        txtHostName.Text = ComputerName

        IP1.Value = mComputer.IPAddress(ComputerName, m_CurrScanName)
        txtMAC.Text = mComputer.Mac(ComputerName, m_CurrScanName)
        txtComment.Text = mComputer.Comments(ComputerName, m_CurrScanName)

        chkUseIP.Checked = mComputer.UseIP(ComputerName, m_CurrScanName)
        'set up the icons

        With LargeImageList
            .ImageSize = New Size(48, 48)
            .ColorDepth = ColorDepth.Depth32Bit
        End With

        Dim fld As New DirectoryInfo(System.Windows.Forms.Application.StartupPath & "\icons")
        Dim fi() As FileInfo
        fi = fld.GetFiles("*.ico")
        For i = 0 To UBound(fi)
            Dim ico As New Drawing.Icon(fi(i).FullName)
            LargeImageList.Images.Add(ico)
            ico.Dispose()
        Next i
        IconCount = UBound(fi)
        lblPreview.ImageList = LargeImageList
        txtIconNumber.Minimum = 0
        txtIconNumber.Maximum = IconCount
        txtIconNumber.Value = CurrLabelIndex
        lblPreview.ImageIndex = CurrLabelIndex

        'load all the viewer settings and put them in the right place
        StartIP = mComputer.IPAddress(ComputerName, m_CurrScanName)

        txtPortNumber.Text = mComputer.PortNum(ComputerName, m_CurrScanName)


        If mComputer.UseWindowsLogon(ComputerName, m_CurrScanName) = True Then
            chkuseWindowsLogin.Checked = True
        Else
            chkUseStandardLogin.Checked = True

        End If
        txtmsLoginName.Text = mComputer.msLoginName(ComputerName, m_CurrScanName)
        txtmsLoginPassword.Text = Decrypt(mComputer.msLoginPassword(ComputerName, m_CurrScanName), txtmsLoginName.Text)
        'load the password
        Dim text As String = Decrypt(mComputer.Password(ComputerName, m_CurrScanName), "vncscan")
        txtPassword.Text = text
        cmbencryption.SelectedIndex = 0
        Select Case mComputer.UseDSM(ComputerName, m_CurrScanName)
            Case Is = "True"
                cmbencryption.SelectedItem = cmbencryption.Items.Item(1)
            Case Is = "False"
                cmbencryption.SelectedItem = cmbencryption.Items.Item(2)
            Case Else
                cmbencryption.SelectedItem = cmbencryption.Items.Item(0)
                mComputer.UseDSM(ComputerName, m_CurrScanName) = "Default"
        End Select
        cmbDSM.Items.Add("SecureVNCPlugin")
        cmbDSM.Items.Add("msrc4plugin_noreg")
        cmbDSM.SelectedIndex = 0
        cmbDSM.SelectedIndex = cmbDSM.FindString(mComputer.DSMPlugin(ComputerName, m_CurrScanName))
        txtCommandLine.Text = mComputer.CommandLine(ComputerName, m_CurrScanName)
        chkCacheBitmaps.Checked = mComputer.TS_CacheBitMaps(ComputerName, m_CurrScanName)
        chkCommandLine.Checked = mComputer.OverrideCommandLine(ComputerName, m_CurrScanName)
        chkCompression.Checked = mComputer.TS_Compression(ComputerName, m_CurrScanName)
        chkFullScreen.Checked = mComputer.TS_FullScreen(ComputerName, m_CurrScanName)
        txtRDPLogin.Text = mComputer.TS_UserName(ComputerName, m_CurrScanName)
        chkNLA.Checked = mComputer.RDP_NLA(ComputerName, m_CurrScanName)

        If mComputer.TS_UserName(ComputerName, m_CurrScanName) <> "" And _
            mComputer.TS_Password(ComputerName, m_CurrScanName) <> "" Then
            txtRDPPassword.Text = Decrypt(mComputer.TS_Password(ComputerName, m_CurrScanName), mComputer.TS_UserName(ComputerName, m_CurrScanName))


        End If
        If IsNumeric(mComputer.RDPPort(ComputerName, m_CurrScanName)) = True Then
            txtRDPPort.Text = mComputer.RDPPort(ComputerName, m_CurrScanName)
        Else
            txtRDPPort.Text = "3389"
            mComputer.RDPPort(ComputerName, m_CurrScanName) = "3389"
        End If

        chkOverrideTS.Checked = mComputer.TS_Override(ComputerName, m_CurrScanName)
        grpRDP.Enabled = chkOverrideTS.Checked
        TrackBar1.Value = mComputer.TS_Resolution(ComputerName, m_CurrScanName)
        'fill combo box with launch action
        chkOverrideAction.Checked = mComputer.OverrideAction(ComputerName, m_CurrScanName)
        AddLaunchActions()
        Dim cmds As New clsXML.Settings("Commands", GetCommandsPath)
        Dim sect As Array = cmds.GetSectionNames
        If sect.Length > 0 Then
            For i = 0 To UBound(sect)
                If cmds.GetSettingStr(sect(i), "Name") = "" Then GoTo 100
                cmbLaunchAction.Items.Add(cmds.GetSettingStr(sect(i), "Name"))
100:
            Next
        End If
        Dim storedAction = mComputer.ConnectAction(ComputerName, m_CurrScanName)
        For i = 0 To cmbLaunchAction.Items.Count - 1
            If cmbLaunchAction.Items(i) = storedAction Then
                cmbLaunchAction.SelectedItem = cmbLaunchAction.Items.Item(i)
                Exit For
            End If
        Next i

        'load the windows login stuff
        Dim uname = mComputer.WindowsUserName(ComputerName, m_CurrScanName)
        Dim pword = mComputer.WindowsPassword(ComputerName, m_CurrScanName)


        Dim final As String = uname
        If uname <> "" Then
            If InStr(final, "\") Then
                Dim names() As String = Split(final, "\")
                txtWinUserName.Text = names(1)
                txtDomain.Text = names(0)
            Else
                txtWinUserName.Text = uname
                txtDomain.Text = "%HOST%"
            End If
            If pword <> "" Then
                Dim plain As String = Decrypt(pword, uname)

                txtWinPassword.Text = plain
            End If
        End If

        FillCompanies()
        If mComputer.CompanyName(ComputerName, m_CurrScanName) <> "" Then
            MyCompany = mComputer.CompanyName(ComputerName, m_CurrScanName)
            SelectCompany(MyCompany)
        Else

            MyCompany = GroupSettings.CompanyName(m_CurrScanName)
            SelectCompany(MyCompany)
        End If
        If MyCompany = "" Then
            cmbCompany.SelectedIndex = 0
            MyCompany = cmbCompany.Items.Item(0)
        End If

        fillusers()
        If mComputer.User(ComputerName, m_CurrScanName) <> "" Then
            SelectUser(mComputer.User(ComputerName, m_CurrScanName))

        End If
        If cmbUserName.Text = "" Then
            cmbUserName.SelectedIndex = 0
        End If

        lblTSDetected.Text = mComputer.HasRDP(ComputerName, m_CurrScanName)
        If mComputer.HasRDP(ComputerName, m_CurrScanName) = True Then
            cmdEnableTS.Text = "Disable Terminal Services"
        Else
            cmdEnableTS.Text = "Enable Terminal Services"
        End If
        If IO.File.Exists(mComputer.ViewerPath(ComputerName, m_CurrScanName)) Then
            txtViewerPath.Text = mComputer.ViewerPath(ComputerName, m_CurrScanName)
        End If
        txtEmail.Text = mComputer.EmailAddress(ComputerName, m_CurrScanName)
        txtLocation.Text = mComputer.Location(ComputerName, m_CurrScanName)
        txtPurchaseDate.Text = mComputer.PurchaseDate(ComputerName, m_CurrScanName)
        chkConsole.Checked = mComputer.RDP_Console(ComputerName, m_CurrScanName)

        Dim currScale = mComputer.Scale(ComputerName, m_CurrScanName)
        If currScale <> "" Then
            cmbScale.SelectedIndex = cmbScale.FindString(currScale)
        Else
            cmbScale.SelectedIndex = 0
        End If


        chkInheritbgScans.Checked = mComputer.InheritBackgroundScan(ComputerName, m_CurrScanName)
        chkNoBackgroundScans.Checked = mComputer.NoBackgroundScan(ComputerName, m_CurrScanName)
        chkVNC.Checked = mComputer.bgVNC(ComputerName, m_CurrScanName)
        chkRDP.Checked = mComputer.bgRDP(ComputerName, m_CurrScanName)
        chkPing.Checked = mComputer.bgPing(ComputerName, m_CurrScanName)
        chkOfflineEmail.Checked = mComputer.EmailOnDown(ComputerName, m_CurrScanName)
        chkOnlineEmail.Checked = mComputer.EmailOnUp(ComputerName, m_CurrScanName)
        chkConnectOnUp.Checked = mComputer.ConnectOnUp(ComputerName, m_CurrScanName)
        chkRunCommand.Checked = mComputer.RunCommandOnDown(ComputerName, m_CurrScanName)
        chkOnlineScript.Checked = mComputer.RunScriptOnUp(ComputerName, m_CurrScanName)
        cmbScripts.Text = mComputer.ScriptToRun(ComputerName, m_CurrScanName)
        cmbCommands.Text = mComputer.CommandToRun(ComputerName, m_CurrScanName)

        'check to see if we have a log for this computer
        FillLog()
        FillMaintLogs()
        Me.UseWaitCursor = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim wlogin As String
        Dim text As String
        Dim encrypted As String
        Dim final As String


        Dim salt = New Byte(24) {}
        If txtHostName.Text = "" Then
            MsgBox("You have to enter a host name!")

            Exit Sub
        End If


        If ComputerName <> txtHostName.Text Then
            If NewComputer = True Then
                ComputerName = txtHostName.Text
            Else

                mComputer.RenameComputerTo(txtHostName.Text, ComputerName, m_CurrScanName)
                ComputerName = txtHostName.Text

                txtHostName.Text = ComputerName

            End If
        End If

        mComputer.UseWindowsLogon(txtHostName.Text, m_CurrScanName) = chkuseWindowsLogin.Checked
        Try
            mComputer.msLoginName(txtHostName.Text, m_CurrScanName) = txtmsLoginName.Text
            mComputer.msLoginPassword(txtHostName.Text, m_CurrScanName) = Encrypt(txtmsLoginPassword.Text, txtmsLoginName.Text)

        Catch ex As Exception
        End Try

        text = ""
        Try
            text = Encrypt(txtPassword.Text, "vncscan")
        Catch ex As Exception
        End Try


        mComputer.Password(txtHostName.Text, m_CurrScanName) = text
        If txtDomain.Text = "" Then
            txtDomain.Text = "%HOST%"
        End If
        final = txtDomain.Text & "\" & txtWinUserName.Text
        Try
            If txtWinUserName.Text <> "" Then
                wlogin = final
                If txtWinPassword.Text <> "" Then
                    Try
                        encrypted = Encrypt(txtWinPassword.Text, wlogin)
                    Catch ex As Exception
                    End Try
                End If
                mComputer.WindowsPassword(txtHostName.Text, m_CurrScanName) = encrypted
                mComputer.WindowsUserName(txtHostName.Text, m_CurrScanName) = wlogin
            Else
                mComputer.WindowsUserName(txtHostName.Text, m_CurrScanName) = ""
                mComputer.WindowsPassword(txtHostName.Text, m_CurrScanName) = ""
            End If
        Catch ex As Exception
        End Try


        mComputer.Comments(txtHostName.Text, m_CurrScanName) = txtComment.Text
        mComputer.PortNum(ComputerName, m_CurrScanName) = txtPortNumber.Text

        mComputer.IPAddress(txtHostName.Text, m_CurrScanName) = IP1.Value
        mComputer.Mac(txtHostName.Text, m_CurrScanName) = txtMAC.Text


        mComputer.TS_CacheBitMaps(txtHostName.Text, m_CurrScanName) = chkCacheBitmaps.Checked
        mComputer.TS_Compression(txtHostName.Text, m_CurrScanName) = chkCompression.Checked
        mComputer.TS_FullScreen(txtHostName.Text, m_CurrScanName) = chkFullScreen.Checked
        mComputer.TS_Override(txtHostName.Text, m_CurrScanName) = chkOverrideTS.Checked
        mComputer.UseDSM(txtHostName.Text, m_CurrScanName) = cmbencryption.SelectedItem
        mComputer.DSMPlugin(txtHostName.Text, m_CurrScanName) = cmbDSM.SelectedItem

        mComputer.RDPPort(txtHostName.Text, m_CurrScanName) = txtRDPPort.Text
        mComputer.RDP_NLA(txtHostName.Text, m_CurrScanName) = chkNLA.Checked


        If txtRDPLogin.Text <> "" And txtRDPPassword.Text <> "" Then
            mComputer.TS_Password(txtHostName.Text, m_CurrScanName) = Encrypt(txtRDPPassword.Text, txtRDPLogin.Text)
        Else
            mComputer.TS_Password(txtHostName.Text, m_CurrScanName) = ""
        End If

        mComputer.TS_Resolution(txtHostName.Text, m_CurrScanName) = TrackBar1.Value


        mComputer.TS_UserName(txtHostName.Text, m_CurrScanName) = txtRDPLogin.Text
        mComputer.UseIP(txtHostName.Text, m_CurrScanName) = chkUseIP.Checked
        mComputer.CommandLine(txtHostName.Text, m_CurrScanName) = txtCommandLine.Text
        mComputer.OverrideCommandLine(txtHostName.Text, m_CurrScanName) = chkCommandLine.Checked
        mComputer.ConnectAction(txtHostName.Text, m_CurrScanName) = cmbLaunchAction.SelectedItem

        mComputer.CompanyName(txtHostName.Text, m_CurrScanName) = cmbCompany.Text
        mComputer.User(txtHostName.Text, m_CurrScanName) = cmbUserName.Text
        mComputer.Location(txtHostName.Text, m_CurrScanName) = txtLocation.Text
        mComputer.PurchaseDate(txtHostName.Text, m_CurrScanName) = txtPurchaseDate.Text
        mComputer.EmailAddress(txtHostName.Text, m_CurrScanName) = txtEmail.Text
        mComputer.RDP_Console(txtHostName.Text, m_CurrScanName) = chkConsole.Checked
        If IO.File.Exists(txtViewerPath.Text) Then
            mComputer.ViewerPath(txtHostName.Text, m_CurrScanName) = txtViewerPath.Text
        End If
        If txtViewerPath.Text = "" Then
            mComputer.ViewerPath(txtHostName.Text, m_CurrScanName) = ""
        End If
        mComputer.OverrideAction(txtHostName.Text, m_CurrScanName) = chkOverrideAction.Checked

        Try
            mComputer.LaunchAction(txtHostName.Text, m_CurrScanName) = cmbLaunchAction.Text
        Catch ex As Exception
        End Try
        If cmbScale.Text <> "Default" Then
            mComputer.Scale(txtHostName.Text, m_CurrScanName) = cmbScale.Text
        Else
            mComputer.Scale(txtHostName.Text, m_CurrScanName) = ""
        End If


        mComputer.InheritBackgroundScan(txtHostName.Text, m_CurrScanName) = chkInheritbgScans.Checked
        If chkInheritbgScans.Checked = False Then
            mComputer.NoBackgroundScan(txtHostName.Text, m_CurrScanName) = chkNoBackgroundScans.Checked
            mComputer.bgPing(txtHostName.Text, m_CurrScanName) = chkPing.Checked
            mComputer.bgVNC(txtHostName.Text, m_CurrScanName) = chkVNC.Checked
            mComputer.bgRDP(txtHostName.Text, m_CurrScanName) = chkRDP.Checked
            mComputer.EmailOnUp(txtHostName.Text, m_CurrScanName) = chkOnlineEmail.Checked
            mComputer.EmailOnDown(txtHostName.Text, m_CurrScanName) = chkOfflineEmail.Checked
            mComputer.ConnectOnUp(txtHostName.Text, m_CurrScanName) = chkConnectOnUp.Checked
            mComputer.RunCommandOnDown(txtHostName.Text, m_CurrScanName) = chkRunCommand.Checked
            mComputer.RunScriptOnUp(txtHostName.Text, m_CurrScanName) = chkOnlineScript.Checked

            Try
                If chkOnlineScript.Checked = True Then
                    mComputer.ScriptToRun(txtHostName.Text, m_CurrScanName) = cmbScripts.Text
                Else
                    mComputer.ScriptToRun(txtHostName.Text, m_CurrScanName) = ""
                End If
            Catch ex As Exception
            End Try
            Try
                If chkRunCommand.Checked = True Then
                    mComputer.CommandToRun(txtHostName.Text, m_CurrScanName) = cmbCommands.Text
                Else
                    mComputer.CommandToRun(txtHostName.Text, m_CurrScanName) = ""
                End If
            Catch ex As Exception
            End Try

        End If

        RaiseEvent RefreshLists(_Icons)
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


End Class
