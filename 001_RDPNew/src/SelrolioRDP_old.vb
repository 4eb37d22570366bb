''' <summary>
''' Hosts a Remote Desktop ActiveX session in a control with a close button, a connect/disconnect
''' toggle and a status label. The session's connection events set the label and the toggle caption,
''' so both follow the last reported state. The close button only raises ShouldClose with the MyID
''' value, leaving removal to the owner. Focus arriving at the control is passed to its second child
''' and then to the session.
''' </summary>
Public Class SelrolioRDP_old

    Public Event ShouldClose(ByVal ID As String)

    ''' <summary>
    ''' Backs MyID and is the ID sent with ShouldClose; it stays Nothing until MyID is set.
    ''' </summary>
    Private MyName As String
    Private RDPVer As Integer

    Public Property MyID() As String
        Get
            Return MyName
        End Get
        Set(ByVal val As String)
            MyName = val
        End Set
    End Property
    Public Sub SelectControl()
        Me.Controls.Item(1).Focus()
        Me.RDP.Select()
    End Sub
    Private Sub SelrolioRDP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.Controls.Item(1).Focus()
        RDP.Select()
    End Sub

    Private Sub SelrolioRDP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Controls.Item(1).Focus()
        RDP.Select()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Set before any Connect so the session sends the Windows key to the remote host and
        ' scales the remote desktop to fit the control.
        RDP.AdvancedSettings2.EnableWindowsKey = 1
        RDP.AdvancedSettings2.SmartSizing = True

    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        RaiseEvent ShouldClose(Me.MyName)

    End Sub

    Private Sub cmdReconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReconnect.Click
        Try
            ' A Connected value of 1 means a live session, so the same button disconnects it; the
            ' caption changes come from the event handlers.
            If (RDP.Connected = 1) Then
                RDP.Disconnect()
                Exit Sub
            End If
            RDP.Connect()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RDP.FullScreen = True
    End Sub

    Private Sub RDP_OnConnected(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDP.OnConnected
        Me.cmdReconnect.Text = "Disconnect Session"
        Me.lblStatus.Visible = False

    End Sub

    Private Sub RDP_OnDisconnected(ByVal sender As Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent) Handles RDP.OnDisconnected
        Me.cmdReconnect.Text = "Reconnect Session"
        ' discReason is the numeric code reported by the control.
        Me.lblStatus.Text = "Disconnected From Remote: " & e.discReason
        Me.lblStatus.Visible = True
    End Sub

    Private Sub RDP_OnEnterFullScreenMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDP.OnEnterFullScreenMode
    End Sub

    Private Sub RDP_OnRequestLeaveFullScreen(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDP.OnRequestLeaveFullScreen

    End Sub


    Private Sub RDP_OnConnecting(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDP.OnConnecting
        Me.lblStatus.Visible = True
        Me.lblStatus.Text = "Connecting ..."
    End Sub
End Class
