Imports System.Net
Imports System.Net.Sockets
Imports RDPNew
Imports Xunit

Public Class SelrolioRDPTests
    Private Class Recorder
        Public ReadOnly Updates As New List(Of String)
        Public ReadOnly Closed As New List(Of String)
        Public Sub New(ByVal panel As SelrolioRDP)
            AddHandler panel.ConnectionUpdate, Sub(c, a, g, id) Updates.Add(c & "|" & a & "|" & g & "|" & id)
            AddHandler panel.ShouldClose, Sub(id) Closed.Add(id)
        End Sub
    End Class

    Private Shared Function NewPanel(ByVal port As Integer) As SelrolioRDP
        Dim panel As New SelrolioRDP("host1", "group1")
        panel.MyID = "id1"
        panel.RDP.Server = "127.0.0.1"
        panel.RDP.AdvancedSettings2.RDPPort = port
        Return panel
    End Function

    <Fact>
    Public Sub Reconnect_WithListener_ConnectsAndReportsConnected()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Using panel = NewPanel(CType(listener.LocalEndpoint, IPEndPoint).Port)
                Dim rec As New Recorder(panel)
                panel.cmdReconnect.PerformClick()
                Assert.Equal(1S, panel.RDP.Connected)
                Assert.Equal({"True|host1|group1|id1"}, rec.Updates)
                Assert.Equal("Disconnect Session", panel.cmdReconnect.Text)
                ' Pressed again while connected, the same button disconnects.
                panel.cmdReconnect.PerformClick()
                Assert.Equal(0S, panel.RDP.Connected)
                Assert.Equal("False|host1|group1|id1", rec.Updates.Last)
            End Using
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub Reconnect_NothingListening_ShowsReasonAndReportsDisconnected()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Using panel = NewPanel(port)
            Dim rec As New Recorder(panel)
            panel.cmdReconnect.PerformClick()
            Assert.Equal(0S, panel.RDP.Connected)
            Assert.True(panel.lblstatus.Visible)
            Assert.Equal("Disconnected From Remote: 516", panel.lblstatus.Text)
            Assert.Equal("Reconnect Session", panel.cmdReconnect.Text)
            Assert.Equal({"False|host1|group1|id1"}, rec.Updates)
        End Using
    End Sub

    <Fact>
    Public Sub Close_RaisesShouldCloseWithId()
        Using panel = NewPanel(3389)
            Dim rec As New Recorder(panel)
            panel.cmdClose.PerformClick()
            Assert.Equal({"id1"}, rec.Closed)
        End Using
    End Sub
End Class
