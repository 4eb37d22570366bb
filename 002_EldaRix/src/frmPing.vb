''' <summary>
''' Pings one computer each second, logs every result, and can fire a connect action once the host
''' has answered enough times in a row. Start resets the count, creates the timer and shows the
''' form, and each Elapsed tick then runs PingComputer. When the success count reaches the number in
''' txtDelay while chkAlive is checked, Run_Command raises ConnectVNC, ConnectRDP or RunCommand for
''' the chosen action and the form closes. Handlers of those events do the actual connecting.
''' </summary>
Public Class frmPing
    Private MyComputer As String
    Private MyHostName As String
    Private MyGroup As String
    Private CommandOnUp As Boolean
    Private WithEvents PingTimer As System.Timers.Timer
    Private SuccessCount As Int32

#Region "Contructors"

    Private Sub frmPing_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' PingTimer raises Elapsed on this form's thread (its SynchronizingObject), so the control
        ' updates in PingComputer need no cross-thread check.
        Control.CheckForIllegalCrossThreadCalls = False
        FillActions()
        Me.Text = Me.Text & " (" & MyHostName & " in " & MyGroup & ")"
    End Sub
    ''' <summary>
    ''' The two built-in actions are listed first, followed by the Name of each section in the
    ''' Commands settings file. Sections with an empty or missing Name are skipped, and selecting
    ''' item 0 makes VNC Viewer the default.
    ''' </summary>
    Private Sub FillActions()
        cmbConnectAction.Items.Clear()
        cmbConnectAction.Items.Add("VNC Viewer")
        cmbConnectAction.Items.Add("Terminal Services Client")
        Dim ActionNames As Array
        Dim cnt As Integer
        Dim MyCommands As New clsXML.Settings("Commands", GetCommandsPath())
        ActionNames = MyCommands.GetSectionNames
        Dim MenuItem As MenuItem
        If ActionNames.Length > 0 Then
            For cnt = 0 To UBound(ActionNames)
                If MyCommands.GetSettingStr(ActionNames(cnt), "Name", "") <> "" Then
                    MenuItem = New MenuItem
                    cmbConnectAction.Items.Add(MyCommands.GetSettingStr(ActionNames(cnt), "Name", ""))
                End If
            Next
        End If
        Try
            cmbConnectAction.SelectedItem = cmbConnectAction.Items.Item(0)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fields are set before InitializeComponent, and the Load handler later adds the host and
    ''' group to the title.
    ''' </summary>
    Public Sub New(ByVal ComputerAddress As String, Host As String, Group As String)

        MyComputer = ComputerAddress
        MyHostName = Host
        MyGroup = Group
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' When True, the first failed ping checks chkAlive, so the form connects automatically once
    ''' the host answers again.
    ''' </summary>
    Public Property RunCommandOnUp() As Boolean
        Get
            Return CommandOnUp
        End Get
        Set(ByVal Value As Boolean)
            CommandOnUp = Value
        End Set
    End Property

    Public Sub Start()
        SuccessCount = 0
        PingTimer = New System.Timers.Timer
        PingTimer.SynchronizingObject = Me
        PingTimer.Interval = 1000 'Do 1 per second when starting
        PingTimer.Start()
        Me.Show()
    End Sub
    Private Sub PingComputer()
        Dim answer As Boolean

        Try
            ' Stopped while pinging so a slow reply cannot overlap the next tick. A ping that
            ' throws (a name that does not resolve) counts as a failed reply.
            PingTimer.Stop()
            Me.Visible = True
            Me.Show()
            Try
                answer = My.Computer.Network.Ping(MyComputer)
            Catch ex As Exception
            End Try
            If answer Then
                lstPingResponse.Items.Add(Now.ToString & " Ping Reply from " & MyComputer & " SUCCESS!")
                Try
                    lstPingResponse.SelectedIndex = lstPingResponse.Items.Count - 1
                Catch ex5 As Exception

                End Try
                SuccessCount += 1
                Try
                    ' txtDelay holds the number of consecutive replies required. For example, with
                    ' 3 the third successful reply in a row runs the action and closes the form.
                    If SuccessCount >= txtDelay.Text And chkAlive.Checked Then
                        Run_Command()
                        Me.Close()
                    End If
                Catch ex2 As Exception

                End Try
            Else
                ' Checking chkAlive here also fires its CheckedChanged handler, which zeroes the
                ' count.
                If CommandOnUp And Not chkAlive.Checked Then
                    chkAlive.Checked = True
                    lstPingResponse.Items.Add(Now.ToString & " - Turning on auto reconnect")
                End If
                lstPingResponse.Items.Add(Now.ToString & " Ping Reply from " & MyComputer & " FAILED.")

                Try
                    lstPingResponse.SelectedIndex = lstPingResponse.Items.Count - 1
                Catch ex5 As Exception

                End Try
                ' Any failure restarts the run from zero, so only unbroken sequences of replies
                ' count toward the threshold.
                SuccessCount = 0
            End If

            PingTimer.Start()

        Catch ex2 As Exception

        End Try
    End Sub

    Private Sub PingTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles PingTimer.Elapsed
        PingComputer()
    End Sub
    Private Sub Run_Command()
        Try
            ' Matching is by the displayed text, so a command whose Name equals a built-in label
            ' would be sent as that built-in connection.
            Select Case cmbConnectAction.Text
                Case "VNC Viewer"
                    RaiseEvent ConnectVNC(MyHostName, MyGroup)
                Case "Terminal Services Client"
                    RaiseEvent ConnectRDP(MyHostName, MyGroup)
                Case Else
                    RaiseEvent RunCommand(MyHostName, MyGroup, cmbConnectAction.Text)
            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Toggling auto reconnect restarts the count, so replies seen before it was checked do not
    ''' trigger the action.
    ''' </summary>
    Private Sub chkAlive_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlive.CheckedChanged
        SuccessCount = 0
    End Sub

    ''' <summary>
    ''' Stops the timer before closing, so no further ticks ping or log after the user leaves.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PingTimer.Stop()
        PingTimer.Enabled = False
        Me.Close()
    End Sub

    Public Event ConnectVNC(HostName As String, groupName As String)
    Public Event ConnectRDP(HostName As String, groupName As String)
    Public Event RunCommand(HostName As String, groupName As String, CommandName As String)
End Class
