Imports System.Net
Imports System.Net.Sockets
Imports EldaRix
Imports Xunit

''' <summary>Port scan, address ranges, Wake-on-LAN, list sorting, boot.ini editing.</summary>
Public Class NetworkClassesTests
    Private Shared Function Id() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 6)
    End Function

    ''' <summary>J68: the group's IP network scan (menu) stores a found host with the port that answers, not the closed one.</summary>
    <Fact>
    Public Sub PortScan_OfALoopbackRange_FindsTheListeningPortOnly()
        Dim g As String = "Net " & Id()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        probe.Start()
        Dim closedPort As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Try
            Ui(Sub()
                   GroupSettings.AddGroup(g)
                   GroupSettings.StartIP(g) = "127.0.0.1"
                   GroupSettings.EndIP(g) = "127.0.0.3"
                   GroupSettings.PortNum(g) = CStr(CType(listener.LocalEndpoint, IPEndPoint).Port)
                   GroupSettings.RDPPort(g) = CStr(closedPort)
                   GroupSettings.DontResolveDNS(g) = "True"
                   MainForm.FillScanNames()
                   MainForm.GroupsTree.SelectedNode = MainForm.GroupsTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = g)
                   MainForm.IPNetworkScanToolStripMenuItem.PerformClick()
               End Sub)
            WaitFor(Function() OpenForms(Of frmScanning)().Any(Function(f) f.Text = "Checking " & g AndAlso f.lblStatus.Text = "Finished."))
            Pump()
            Assert.True(Ui(Function() gComputer.FoundVNC("127.0.0.1", g)))
            Assert.False(Ui(Function() gComputer.HasRDP("127.0.0.1", g)))
            Assert.False(Ui(Function() gComputer.FoundVNC("127.0.0.2", g)))
        Finally
            listener.Stop()
            Ui(Sub() OpenForms(Of frmScanning)().ForEach(Sub(f) f.Close()))
        End Try
    End Sub

    <Fact>
    Public Sub RangeCounter_CountsListsAndRejectsReversedRanges()
        Dim r As New vncscan.RangeCounter("127.0.0.254", "127.0.1.2")
        Assert.Equal(5, r.GetIPCount())
        Assert.Equal({"127.0.0.254", "127.0.0.255", "127.0.1.0", "127.0.1.1", "127.0.1.2"}, r.GetIPs().Cast(Of String)().ToArray())
        Dim reversed As New vncscan.RangeCounter("127.0.0.9", "127.0.0.1")
        Assert.Equal(0, reversed.GetIPCount())
        Assert.False(reversed.isValidRange("127.0.0.9", "127.0.0.1"))
        Assert.Empty(reversed.GetIPs())
        Assert.Equal(0, New vncscan.RangeCounter("127.0.0.1", "127.0.0.256").GetIPCount())
    End Sub

    ''' <summary>J72: the magic packet, sent to a loopback listener on the WOL port.</summary>
    <Fact>
    Public Sub WakeOnLan_SendsSixFFThenTheMacSixteenTimes()
        Using listener As New UdpClient(New IPEndPoint(IPAddress.Loopback, clsNetwork.LanWaker.WolPort))
            listener.Client.ReceiveTimeout = 5000
            Assert.Equal("Done", clsNetwork.LanWaker.SendWOL(Replace("00-1A-2B-3C-4D-5E", "-", ""), "127.0.0.1"))
            Dim from As IPEndPoint = Nothing
            Dim mac() As Byte = {&H0, &H1A, &H2B, &H3C, &H4D, &H5E}
            Dim expected = Enumerable.Repeat(CByte(&HFF), 6).Concat(Enumerable.Repeat(mac, 16).SelectMany(Function(m) m)).ToArray()
            Assert.Equal(expected, listener.Receive(from))
        End Using
        Assert.StartsWith("Invalid MAC address", clsNetwork.LanWaker.SendWOL("001A2B", "127.0.0.1"))
    End Sub

    ''' <summary>The column sort of the lists: numbers, dates and text, ascending and inverted.</summary>
    <Fact>
    Public Sub Sorter_OrdersNumbersDatesAndTextBothWays()
        Dim orders = Ui(Function()
                            Dim lv As New ListView With {.View = View.Details}
                            Dim h As IntPtr = lv.Handle
                            lv.Columns.Add("Name") : lv.Columns.Add("Port") : lv.Columns.Add("Last up")
                            lv.Items.Add(New ListViewItem({"beta", "9", "3/5/2021 10:00:00"}))
                            lv.Items.Add(New ListViewItem({"Alpha", "100", "12/1/2020 09:00:00"}))
                            lv.Items.Add(New ListViewItem({"gamma", "10", "1/15/2021 08:30:00"}))
                            Dim result As New List(Of String)
                            For col As Integer = 0 To 2
                                For Each invert As Boolean In {False, True}
                                    Dim c As New ListViewItemSorterClass
                                    c.CultureInfoName = "iv"
                                    c.Column = col
                                    c.ColumnType = c.DetectColumnType(lv, col)
                                    c.CompareMethod = CompareMethod.Text
                                    c.SortOrder = SortOrder.Ascending
                                    If invert Then c.InvertSortOrder()
                                    lv.ListViewItemSorter = c
                                    lv.Sort()
                                    result.Add(c.ColumnType.ToString & ":" & String.Join(",", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text)))
                                Next
                            Next
                            lv.Dispose()
                            Return result
                        End Function)
        Assert.Equal({"Text:Alpha,beta,gamma", "Text:gamma,beta,Alpha",
                      "Numeric:beta,gamma,Alpha", "Numeric:Alpha,gamma,beta",
                      "DateTime:Alpha,gamma,beta", "DateTime:beta,gamma,Alpha"}, orders)
    End Sub

    ''' <summary>J84/J85: safe mode with networking is added to the default boot.ini line and taken off again.</summary>
    <Fact>
    Public Sub BootIni_SafebootSwitchAddedAndRemovedOnTheDefaultLine()
        Dim boot As String = String.Join(vbCrLf, {"[boot loader]", "timeout=30",
            "default=multi(0)disk(0)rdisk(0)partition(2)\WINDOWS", "[operating systems]",
            "multi(0)disk(0)rdisk(0)partition(1)\WINDOWS=""Windows Server 2003"" /fastdetect",
            "multi(0)disk(0)rdisk(0)partition(2)\WINDOWS=""Windows XP"" /fastdetect /NoExecute=OptIn", ""})
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, boot)
        Try
            Dim ini As New vncscan.clsIni(file, False)
            Dim tbd As String = ini.getValue("default", "boot loader")
            ini.ChangeValue(tbd, "operating systems", ini.getValue(tbd, "operating systems") & " /safeboot:network")
            ini.Save(file)
            Assert.Equal(boot.Replace("OptIn", "OptIn /safeboot:network"), IO.File.ReadAllText(file))

            ini = New vncscan.clsIni(file, False)
            ini.ChangeValue(tbd, "operating systems", Replace(ini.getValue(tbd, "operating systems"), " /safeboot:network", ""))
            ini.Save(file)
            Assert.Equal(boot, IO.File.ReadAllText(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
