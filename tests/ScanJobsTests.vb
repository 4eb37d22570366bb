Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports EldaRix
Imports Xunit

''' <summary>
''' Scanning and monitoring (J67–J74), through the main window's triggers. Computers live on
''' 127.14.x.y (loopback), with listeners standing in for VNC (15900), RDP (13389) and file sharing
''' (445); the groups resolve no names, so nothing leaves this machine.
''' </summary>
Public Class ScanJobsTests

    Private Const VNCPort As Integer = 15900
    Private Const RDPPort As Integer = 13389

    ''' <summary>A new group scanned on the test ports, without name resolution.</summary>
    Private Shared Function NewGroup(ByVal ParamArray computers() As String) As String
        Dim g As String = "Scan " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Ui(Sub()
               GroupSettings.AddGroup(g)
               GroupSettings.PortNum(g) = VNCPort.ToString
               GroupSettings.RDPPort(g) = RDPPort.ToString
               GroupSettings.TimeOut(g) = "500"
               GroupSettings.DontResolveDNS(g) = "True"
               For Each c As String In computers
                   gComputer.AddNewComputer(c, g, c)
               Next
           End Sub)
        Return g
    End Function

    ''' <summary>TCP listeners ("address:port") that accept and close every connection.</summary>
    Private Shared Function Listen(ByVal ParamArray endpoints() As String) As List(Of TcpListener)
        Dim all As New List(Of TcpListener)
        For Each ep As String In endpoints
            Dim l As New TcpListener(IPAddress.Parse(ep.Split(":"c)(0)), CInt(ep.Split(":"c)(1)))
            l.Start()
            Dim accept As AsyncCallback = Nothing
            accept = Sub(ar)
                         Try
                             l.EndAcceptTcpClient(ar).Close()
                             l.BeginAcceptTcpClient(accept, Nothing)
                         Catch ex As Exception
                         End Try
                     End Sub
            l.BeginAcceptTcpClient(accept, Nothing)
            all.Add(l)
        Next
        Return all
    End Function

    ''' <summary>Waits for the newest scanning window to finish and closes it.</summary>
    Private Shared Function FinishedScan() As frmScanning
        WaitFor(Function() OpenForms(Of frmScanning)().Any(Function(x) x.lblStatus.Text = "Finished."), 60)
        Dim f As frmScanning = OpenForms(Of frmScanning)().First(Function(x) x.lblStatus.Text = "Finished.")
        Pump(300)
        Ui(Sub() f.Close())
        Return f
    End Function

    Private Shared Function Flags(ByVal host As String, ByVal group As String) As String
        Return Ui(Function() gComputer.Online(host, group) & "/" & gComputer.FoundVNC(host, group) & "/" & gComputer.HasRDP(host, group))
    End Function

    ''' <summary>
    ''' J67: "Scan Group" checks the group's range, adds what answers with its services and updates the
    ''' computer that already holds an address of the range.
    ''' </summary>
    <Fact>
    Public Sub J67_ScanGroup_AddsTheAddressesThatAnswer()
        Dim g As String = NewGroup()
        Ui(Sub()
               gComputer.AddNewComputer("lab-3", g, "127.14.1.3")
               GroupSettings.StartIP(g) = "127.14.1.2"
               GroupSettings.EndIP(g) = "127.14.1.4"
           End Sub)
        Dim ls = Listen("127.14.1.3:" & VNCPort, "127.14.1.4:" & RDPPort)
        Try
            ShowAndSelect(g)
            Ui(Sub() MainForm.Groups1.PerformClick())
            FinishedScan()
            Assert.Equal("True/False/False", Flags("127.14.1.2", g))
            Assert.Equal("True/True/False", Flags("lab-3", g))
            Assert.Equal("True/False/True", Flags("127.14.1.4", g))
            WaitFor(Function() MainForm.lstClients.Items.Count = 3)
        Finally
            ls.ForEach(Sub(l) l.Stop())
        End Try
    End Sub

    ''' <summary>J68: "Quick Check-up" checks every listed computer again and stores what changed.</summary>
    <Fact>
    Public Sub J68_QuickCheckup_StoresTheNewState()
        Dim g As String = NewGroup("127.14.2.2", "127.14.2.3")
        Ui(Sub() gComputer.FoundVNC("127.14.2.3", g) = True)
        Dim ls = Listen("127.14.2.2:" & VNCPort)
        Try
            ShowAndSelect(g)
            Ui(Sub() MainForm.Groups3.PerformClick())
            FinishedScan()
            Assert.Equal("True/True/False", Flags("127.14.2.2", g))
            Assert.Equal("True/False/False", Flags("127.14.2.3", g))
        Finally
            ls.ForEach(Sub(l) l.Stop())
        End Try
    End Sub

    ''' <summary>The mails the mail stand-in received so far (one file each).</summary>
    Private Shared Function Mails() As String()
        Dim d As String = Path.Combine(Environment.GetEnvironmentVariable("ELDARIX_STUBS_STATE"), "smtp", "mail", "new")
        If Not Directory.Exists(d) Then Return New String() {}
        Return Directory.GetFiles(d).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>
    ''' Runs the background scan as the scan timer does, with only the given group taking part (every
    ''' other group is left out for the run, so no address off this machine is touched).
    ''' </summary>
    Private Shared Sub BackgroundScan(ByVal group As String, ByVal done As Func(Of Boolean))
        Dim others As New List(Of String)
        Ui(Sub()
               For Each g As String In PS.GetGroupsSimpleAL
                   If g <> group AndAlso Not GroupSettings.NoBackgroundScan(g) Then
                       GroupSettings.NoBackgroundScan(g) = True
                       others.Add(g)
                   End If
               Next
               PS.BackgroundScan = True
           End Sub)
        Try
            Ui(Sub() GetType(frmMain).GetMethod("tmScanExpire", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(MainForm, New Object() {Nothing, Nothing}))
            WaitFor(done, 60)
        Finally
            Ui(Sub()
                   PS.BackgroundScan = False
                   others.ForEach(Sub(g) GroupSettings.NoBackgroundScan(g) = False)
               End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' J69: the background scan stores each computer's state and, as the group asks, mails when a
    ''' computer comes up or loses a service, runs the group's command for the one that went down and
    ''' connects to the one that came up with VNC. The group's RDP port is left unset.
    ''' </summary>
    <Fact>
    Public Sub J69_BackgroundScan_MailsRunsTheCommandAndConnects()
        Dim cmd As String = "Alert " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim g As String = NewGroup("127.14.3.2", "127.14.3.3")
        Ui(Sub()
               GroupSettings.RDPPort(g) = ""
               For Each s As String In {"bgPing", "bgVNC", "EmailOnUp", "EmailOnDown", "RunCommandOnDown", "ConnectOnUp"}
                   CallByName(GroupSettings, s, CallType.Let, g, "True")
               Next
               GroupSettings.CommandToRun(g) = cmd
               Call New VNCScanSettings.CustomCommands().AddCommand("net send %host% down", cmd, "", False)
               PS.SMTPServer = "127.0.0.1"
               PS.SMTPPort = 2525
               PS.FromAddress = "alerts@lab.test"
               gComputer.Online("127.14.3.2", g) = False
               gComputer.Online("127.14.3.3", g) = True
               gComputer.FoundVNC("127.14.3.3", g) = True
           End Sub)
        Dim before As Integer = Mails().Length
        Dim start As Date = Now.AddSeconds(-1)
        Dim ls = Listen("127.14.3.2:" & VNCPort)
        Try
            BackgroundScan(g, Function() Mails().Length >= before + 2 AndAlso Not GroupSettings.BGScaning(g))
        Finally
            ls.ForEach(Sub(l) l.Stop())
        End Try
        Dim sent = Mails()
        Assert.Contains(sent, Function(m) m.Contains("Subject: 127.14.3.2 is up") AndAlso m.Contains("VNC: True (was False)"))
        Assert.Contains(sent, Function(m) m.Contains("Subject: 127.14.3.3 is down") AndAlso m.Contains("VNC: False (was True)"))
        Assert.Equal("True/True/False", Flags("127.14.3.2", g))
        Assert.Equal("True/False/False", Flags("127.14.3.3", g))
        Dim scripts = Directory.GetFiles(Ui(Function() Application.StartupPath), "tmpcmd_*.cmd").Where(Function(f) File.GetLastWriteTime(f) >= start).Select(Function(f) File.ReadAllText(f))
        Assert.Contains(scripts, Function(s) s.Contains("net send 127.14.3.3 down"))
        WaitFor(Function() New clsConnectionLogs().GetLogs("127.14.3.2", g).Count = 1)
    End Sub

    ''' <summary>J70: "Update DNS" on the selection stores the address each name resolves to now.</summary>
    <Fact>
    Public Sub J70_UpdateDNS_StoresTheResolvedAddress()
        Dim g As String = NewGroup()
        Ui(Sub() gComputer.AddNewComputer("localhost", g, "127.14.5.9"))
        ShowAndSelect(g, "localhost")
        Ui(Sub() MainForm.Clients7.PerformClick())
        WaitFor(Function() gComputer.IPAddress("localhost", g) = "127.0.0.1")
    End Sub

    ''' <summary>
    ''' J71: "Ping" watches the computer and, once it answered the set number of times in a row,
    ''' connects with the chosen action.
    ''' </summary>
    <Fact>
    Public Sub J71_PingMonitor_ConnectsAfterTheSetReplies()
        Dim g As String = NewGroup("127.14.6.2")
        Dim p As frmPing = OpenPingMonitor(g, "127.14.6.2")
        Ui(Sub()
               p.txtDelay.Text = "2"
               p.cmbConnectAction.SelectedItem = "VNC Viewer"
               p.chkAlive.Checked = True
           End Sub)
        WaitFor(Function() New clsConnectionLogs().GetLogs("127.14.6.2", g).Count = 1)
        WaitFor(Function() p.IsDisposed)
    End Sub

    ''' <summary>The ping monitor opened for host, selected in group g.</summary>
    Private Shared Function OpenPingMonitor(ByVal g As String, ByVal host As String) As frmPing
        ShowAndSelect(g, host)
        Ui(Sub() MainForm.PingComputerToolStripMenuItem.PerformClick())
        Return OpenForms(Of frmPing)().Last()
    End Function

    ''' <summary>
    ''' J72: "Send Wake-on-LAN" sends the magic packet for the stored MAC to the broadcast address of
    ''' the computer's network (here the loopback network's).
    ''' </summary>
    <Fact>
    Public Sub J72_WakeOnLAN_SendsTheMagicPacket()
        Dim g As String = NewGroup("127.14.7.2")
        Ui(Sub() gComputer.Mac("127.14.7.2", g) = "00-11-22-AA-BB-CC")
        Using u As New UdpClient()
            u.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            u.Client.Bind(New IPEndPoint(IPAddress.Parse("127.255.255.255"), 9))
            ShowAndSelect(g, "127.14.7.2")
            Answers.Enqueue("No")
            UiPost(Sub() MainForm.TS_SendWakeOnLAN.PerformClick())
            Dim r = u.ReceiveAsync()
            Assert.True(r.Wait(10000))
            Dim expected As New List(Of Byte)({255, 255, 255, 255, 255, 255})
            For i As Integer = 1 To 16
                expected.AddRange({&H0, &H11, &H22, &HAA, &HBB, &HCC})
            Next
            Assert.Equal(expected.ToArray(), r.Result.Buffer)
        End Using
        WaitFor(Function() Messages.Any(Function(m) m.Contains("WOL was sent to 127.14.7.2")))
    End Sub

    ''' <summary>The speed test opened for host (selected in group g) and started with a 1 MB chunk.</summary>
    Private Shared Function StartSpeedTest(ByVal g As String, ByVal host As String) As frmSpeedTest2
        ShowAndSelect(g, host)
        Ui(Sub() MainForm.SpeedTestToolStripMenuItem.PerformClick())
        Dim f As frmSpeedTest2 = OpenForms(Of frmSpeedTest2)().Last()
        Ui(Sub()
               f.txtSize.Text = "1"
               f.cmdTest.PerformClick()
           End Sub)
        Return f
    End Function

    ''' <summary>
    ''' J73: the speed test writes a chunk to the computer's admin share and reads it back, and reports
    ''' both speeds. The share of the stand-in host is the folder /&lt;address&gt;/ADMIN$.
    ''' </summary>
    <Fact>
    Public Sub J73_SpeedTest_ReportsSendAndDownloadSpeed()
        Dim g As String = NewGroup("127.14.8.2")
        Directory.CreateDirectory("/127.14.8.2/ADMIN$")
        Dim ls = Listen("127.14.8.2:445")
        Try
            Dim f As frmSpeedTest2 = StartSpeedTest(g, "127.14.8.2")
            WaitFor(Function() f.txtlog.Text.Contains("DOWNLOAD SPEED"), 60)
            Dim log As String = Ui(Function() f.txtlog.Text)
            Assert.Contains("SEND SPEED", log)
            Assert.DoesNotContain("Error", log)
            ' The test ends by removing its chunk from the share.
            WaitFor(Function() Directory.GetFiles("/127.14.8.2/ADMIN$").Length = 0)
            Ui(Sub() f.Close())
        Finally
            ls.ForEach(Sub(l) l.Stop())
            Directory.Delete("/127.14.8.2", True)
        End Try
    End Sub

    ''' <summary>J74: the group menu's Ignore List… opens the selected group's list; a range added there is stored
    ''' per address under the group and listed.</summary>
    <Fact>
    Public Sub J74_IgnoreList_AddsARangeForTheGroup()
        Dim g As String = NewGroup()
        ShowAndSelect(g)
        Ui(Sub() MainForm.Groups13.PerformClick())
        Dim list As frmIgnoreList = OpenForms(Of frmIgnoreList)().Single()
        Ui(Sub() list.mnuAddComputer.PerformClick())
        Ui(Sub()
               Dim add As frmAddIgnores = OpenForms(Of frmAddIgnores)().Single()
               add.IPStart.Text = "10.74.0.1"
               add.IPEnd.Text = "10.74.0.3"
               add.cmdOK.PerformClick()
           End Sub)
        Assert.Equal({"10.74.0.1", "10.74.0.2", "10.74.0.3"}, Ui(Function() list.lstIPs.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Ui(Sub() list.Close())
        Assert.Equal("10.74.0.2", Ui(Function() New clsXML.Settings("Ignore", Application.StartupPath & "\ignorelist.xml").GetSettingStr(g, "10.74.0.2")))
    End Sub

    ''' <summary>
    ''' J74: the ignore list keeps a group's addresses: a range added through the add dialog, one
    ''' removed from the list.
    ''' </summary>
    <Fact>
    Public Sub J74_IgnoreList_AddsARangeAndRemovesAnAddress()
        Dim g As String = NewGroup()
        Dim f As frmIgnoreList = Ui(Function() New frmIgnoreList(g))
        Ui(Sub()
               f.Show()
               f.mnuAddComputer.PerformClick()
           End Sub)
        Dim add As frmAddIgnores = OpenForms(Of frmAddIgnores)().Last()
        Ui(Sub()
               add.IPStart.Text = "127.14.9.1"
               add.IPEnd.Text = "127.14.9.3"
               add.cmdOK.PerformClick()
           End Sub)
        Assert.Equal({"127.14.9.1", "127.14.9.2", "127.14.9.3"}, Ui(Function() f.lstIPs.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Ui(Sub()
               f.lstIPs.Items(1).Selected = True
               f.DeleteThisComputerToolStripMenuItem.PerformClick()
               f.Close()
           End Sub)
        Dim again As frmIgnoreList = Ui(Function() New frmIgnoreList(g))
        Ui(Sub() again.Show())
        Assert.Equal({"127.14.9.1", "127.14.9.3"}, Ui(Function() again.lstIPs.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Ui(Sub() again.Close())
    End Sub
    ''' <summary>
    ''' "Scan the group when this window closes" scans the range just entered in the group's
    ''' properties: the scan starts after the window saved it.
    ''' </summary>
    <Fact>
    Public Sub ScanOnClose_ScansTheRangeJustEntered()
        Dim g As String = NewGroup()
        ShowAndSelect(g)
        Ui(Sub() MainForm.Groups11.PerformClick())
        Dim f As frmGroupProperties = OpenForms(Of frmGroupProperties)().Last()
        Ui(Sub()
               f.ipStart.Text = "127.14.10.2"
               f.ipEnd.Text = "127.14.10.3"
               f.chkScan.Checked = True
               f.cmdOK.PerformClick()
           End Sub)
        FinishedScan()
        Assert.Equal({"127.14.10.2", "127.14.10.3"}, Ui(Function() GroupSettings.GetComputerNames(g).Cast(Of String)().OrderBy(Function(n) n).ToArray()))
    End Sub

    ''' <summary>"Rescan" checks only the selected computers, at the addresses stored for them.</summary>
    <Fact>
    Public Sub RescanSelected_ChecksOnlyTheSelection()
        Dim g As String = NewGroup()
        Ui(Sub()
               gComputer.AddNewComputer("rs-a", g, "127.14.11.2")
               gComputer.AddNewComputer("rs-b", g, "127.14.11.3")
           End Sub)
        Dim ls = Listen("127.14.11.2:" & VNCPort, "127.14.11.3:" & VNCPort)
        Try
            ShowAndSelect(g, "rs-a")
            Ui(Sub() MainForm.RescanSelectedComputerToolStripMenuItem.PerformClick())
            Assert.Single(FinishedScan().lstResults.Items)
            Assert.True(Ui(Function() gComputer.FoundVNC("rs-a", g)))
            Assert.False(Ui(Function() gComputer.FoundVNC("rs-b", g)))
        Finally
            ls.ForEach(Sub(l) l.Stop())
        End Try
    End Sub

    ''' <summary>A computer of its own settings set to connect when it comes up is connected and keeps the setting.</summary>
    <Fact>
    Public Sub BackgroundScan_ConnectOnUp_StaysSetAfterConnecting()
        Dim g As String = NewGroup("127.14.3.4")
        Ui(Sub()
               gComputer.InheritBackgroundScan("127.14.3.4", g) = False
               gComputer.bgPing("127.14.3.4", g) = True
               gComputer.bgVNC("127.14.3.4", g) = True
               gComputer.ConnectOnUp("127.14.3.4", g) = True
               gComputer.Online("127.14.3.4", g) = False
           End Sub)
        Dim ls = Listen("127.14.3.4:" & VNCPort)
        Try
            BackgroundScan(g, Function() New clsConnectionLogs().GetLogs("127.14.3.4", g).Count = 1)
        Finally
            ls.ForEach(Sub(l) l.Stop())
        End Try
        WaitFor(Function() Not GroupSettings.BGScaning(g))
        Assert.True(Ui(Function() CBool(gComputer.ConnectOnUp("127.14.3.4", g))))
    End Sub

    ''' <summary>The background scan leaves a computer marked "no background scans" as it was.</summary>
    <Fact>
    Public Sub BackgroundScan_LeavesComputersMarkedNoBackgroundScan()
        Dim g As String = NewGroup("127.14.12.2", "127.14.12.3")
        Ui(Sub()
               GroupSettings.bgPing(g) = "True"
               gComputer.NoBackgroundScan("127.14.12.3", g) = True
               gComputer.Online("127.14.12.2", g) = False
               gComputer.Online("127.14.12.3", g) = False
           End Sub)
        BackgroundScan(g, Function() Not GroupSettings.BGScaning(g))
        Assert.True(Ui(Function() gComputer.Online("127.14.12.2", g)))
        Assert.False(Ui(Function() gComputer.Online("127.14.12.3", g)))
    End Sub

    ''' <summary>The speed test copies nothing to a computer that does not answer as Windows.</summary>
    <Fact>
    Public Sub SpeedTest_WithoutWindowsCopiesNothing()
        Dim g As String = NewGroup("127.14.13.2")
        ShowAndSelect(g, "127.14.13.2")
        Ui(Sub() MainForm.SpeedTestToolStripMenuItem.PerformClick())
        Dim f As frmSpeedTest2 = OpenForms(Of frmSpeedTest2)().Last()
        Ui(Sub() f.cmdTest.PerformClick())
        Assert.Contains("Windows was not detected", Ui(Function() f.txtlog.Text))
        Assert.True(Ui(Function() f.cmdTest.Enabled))
        Ui(Sub() f.Close())
    End Sub

    ''' <summary>The speed test says so, and can run again, when its local chunk can't be written.</summary>
    <Fact>
    Public Sub SpeedTest_ChunkNotWritten_IsReported()
        Dim g As String = NewGroup("127.14.8.3")
        Dim chunk As String = Path.Combine(Ui(Function() Application.StartupPath), "127.14.8.3.tmp")
        Directory.CreateDirectory(chunk)
        Dim ls = Listen("127.14.8.3:445")
        Try
            Dim f As frmSpeedTest2 = StartSpeedTest(g, "127.14.8.3")
            WaitFor(Function() f.txtlog.Text.Contains("Error creating file") AndAlso f.cmdTest.Enabled)
            Assert.DoesNotContain("SEND SPEED", Ui(Function() f.txtlog.Text))
            Ui(Sub() f.Close())
        Finally
            ls.ForEach(Sub(l) l.Stop())
            Directory.Delete(chunk)
        End Try
    End Sub

    ''' <summary>J71: a name that does not resolve is pinged on, each try shown as failed.</summary>
    <Fact>
    Public Sub PingMonitor_UnresolvedName_KeepsPinging()
        Dim p As frmPing = OpenPingMonitor(NewGroup("nohost.invalid"), "nohost.invalid")
        WaitFor(Function() p.lstPingResponse.Items.Cast(Of String)().Count(Function(l) l.EndsWith("FAILED.")) >= 2)
        Ui(Sub() p.Button1.PerformClick())
    End Sub

    ''' <summary>The ignore list takes a single address (no end) as one entry and drops a backward range.</summary>
    <Fact>
    Public Sub IgnoreList_TakesOneAddressAndDropsABackwardRange()
        Dim g As String = NewGroup()
        Dim f As frmIgnoreList = Ui(Function() New frmIgnoreList(g))
        Ui(Sub() f.Show())
        For Each range As String() In {New String() {"127.14.14.9", ""}, New String() {"127.14.14.5", "127.14.14.1"}}
            Ui(Sub() f.mnuAddComputer.PerformClick())
            Dim add As frmAddIgnores = OpenForms(Of frmAddIgnores)().Last()
            Ui(Sub()
                   add.IPStart.Text = range(0)
                   add.IPEnd.Text = range(1)
                   add.cmdOK.PerformClick()
               End Sub)
        Next
        Assert.Equal({"127.14.14.9"}, Ui(Function() f.lstIPs.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Ui(Sub() f.Close())
    End Sub
End Class
