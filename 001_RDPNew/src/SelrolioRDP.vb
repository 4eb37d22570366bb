' A Windows Forms user control that hosts one Remote Desktop ActiveX session (MSTSCLib) for a
' given host and group. Toolbar buttons connect or disconnect it, reconnect it at the panel's
' current size, switch it to full screen and toggle smart sizing. The session's connect and
' disconnect events update the status label and button text, then raise ConnectionUpdate with the
' host, group and MyID. The close button only raises ShouldClose, leaving removal to the listener.
Imports MSTSCLib
Imports System.Windows.Forms
Public Class SelrolioRDP
    Public Event ShouldClose(ByVal ID As String)
    Dim WithEvents tmr As Timers.Timer

    Dim RDPVer As Integer

    Dim MyName As String
    Public Property MyID() As String
        Get
            Return MyName
        End Get
        Set(ByVal value As String)
            MyName = value
        End Set
    End Property

    Dim HostName As String
    Dim GroupName As String
    Public Event ConnectionUpdate(ByVal connected As Boolean, _
                                  ByVal Address As String, ByVal Group As String, _
                                  ByVal ID As String)
    Public Sub SelectControl()

        Me.Controls(1).Focus()
        RDP.Select()
    End Sub
    ' Selecting RDP from Enter can raise Enter on this panel again before the selection is made
    ' (Mono's Windows Forms); the inner call is left out.
    Dim Entering As Boolean
    Private Sub SelrolioRDP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If Entering Then Exit Sub
        Entering = True
        Me.Controls(1).Focus()
        RDP.Select()
        ' Cleared afterwards so that later, separate Enter events still move focus to RDP.
        Entering = False
    End Sub
    Private Sub SelrolioRDP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Controls(1).Focus()
        RDP.Select()
    End Sub
    Public Sub New(ByVal _HostName As String, ByVal _GroupName As String)

        ' Kept only to be passed back out through ConnectionUpdate.
        GroupName = _GroupName
        HostName = _HostName
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        RDP.AdvancedSettings2.EnableWindowsKey = 1

        RDP.AdvancedSettings2.SmartSizing = True
        tmr = New Timers.Timer

        ' Hook up the Elapsed event for the timer.
        tmr.Interval = 60000
        ' Runs every 60 seconds from construction until the Disposed handler stops and disposes
        ' it.
        tmr.Start()
    End Sub
  
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Listeners get the MyID value, which is Nothing if MyID was never set.
        RaiseEvent ShouldClose(MyName)
    End Sub

    Private Sub cmdReconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReconnect.Click
        Try
            ' Connected is 1 for a live session, so the button disconnects a live session and
            ' connects in any other state.
            If RDP.Connected = 1 Then
                RDP.Disconnect()
                Exit Sub

            End If
            ' The remote desktop size is fixed when Connect is called, so it is taken from the
            ' panel first: a 1024x768 panel asks for 1019x767.
            RDP.DesktopWidth = Me.Width - 5
            RDP.DesktopHeight = Me.Height - 1
            RDP.AdvancedSettings6.EnableWindowsKey = 1

            RDP.Connect()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub RDP_OnConnected(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDP.OnConnected
        cmdReconnect.Text = "Disconnect Session"
        lblstatus.Visible = False
        RDP.AdvancedSettings3.SmartSizing = True

        RaiseEvent ConnectionUpdate(True, HostName, GroupName, MyName)
    End Sub
    Private Sub RDP_OnDisconnected(ByVal sender As System.Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent) Handles RDP.OnDisconnected
        Try

            ' On reason 2825 with CredSSP off, CredSSP is turned on and the session connects again
            ' once. A second 2825 finds CredSSP already on and falls to the Else branch, so this
            ' retry cannot repeat.
            If e.discReason = 2825 And RDP.AdvancedSettings7.EnableCredSspSupport = False Then
                'Win2008?
                RDP.AdvancedSettings7.AuthenticationLevel = 2
                RDP.AdvancedSettings7.EnableCredSspSupport = True
                cmdReconnect.Text = "Disconnect Session"
                lblstatus.Visible = False
                RDP.AdvancedSettings3.SmartSizing = True
                RDP.Connect()
            Else
                ' Any other reason is shown as its number, for example "Disconnected From Remote:
                ' 3".
                cmdReconnect.Text = "Reconnect Session"
                lblstatus.Text = "Disconnected From Remote: " & (e.discReason)
                lblstatus.Visible = True
            End If
        Catch ex As Exception
            ' If reading the settings or reconnecting throws, the same disconnected state is
            ' shown.
            cmdReconnect.Text = "Reconnect Session"
            lblstatus.Text = "Disconnected From Remote: " & (e.discReason)
            lblstatus.Visible = True
            RDP.AdvancedSettings3.SmartSizing = True
        End Try

        ' Raised even when an automatic retry has just started; if that retry succeeds,
        ' OnConnected then raises True.
        RaiseEvent ConnectionUpdate(False, HostName, GroupName, MyName)
    End Sub

    Private Sub RDP_OnConnecting(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDP.OnConnecting
        lblstatus.Visible = True
        lblstatus.Text = "Connecting ..."
    End Sub

    Private Sub btn_FullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FullScreen.Click
        Try
            ' Any failure to enter full screen is silently ignored.
            RDP.FullScreen = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnStretching_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStretching.Click
        Const SetByMe = True, DefaultOption = False
        ' The Select Case flips the setting: False becomes True and True becomes False.
        Dim bool As Boolean = RDP.AdvancedSettings2.SmartSizing
        Select Case bool
            Case DefaultOption
                RDP.AdvancedSettings2.SmartSizing = True
            Case SetByMe
                RDP.AdvancedSettings2.SmartSizing = False
        End Select
    End Sub
    Public Property MaxWidth() As Integer
        Get
            ' Both size properties report the status label's size.
            Return Me.lblstatus.Width
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    Public Property MaxHeight() As Integer
        Get
            Return Me.lblstatus.Height
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    Private Sub SelrolioRDP_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        tmr.Stop()
        tmr.Dispose()
    End Sub
    Private Sub tmr_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmr.Elapsed

    End Sub
   
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        RDP.Disconnect()
        ' DoEvents keeps processing window messages until Connected reads 0. Because of this,
        ' other UI events can run before the resize and reconnect below.
        Do Until RDP.Connected = 0
            Application.DoEvents()
        Loop
        ' Docking fills the panel first, so the new desktop matches the filled control size before
        ' Connect.
        RDP.Dock = DockStyle.Fill
        Try
            RDP.DesktopHeight = RDP.Height

            RDP.DesktopWidth = RDP.Width
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        RDP.Connect()
    End Sub
End Class
