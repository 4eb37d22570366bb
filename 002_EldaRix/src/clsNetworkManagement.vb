Imports System.Management.Instrumentation
Imports System.Management
Imports System.Timers
''' <summary>
''' Restarts or shuts down the machine named by cName through WMI Win32_OperatingSystem, optionally
''' after TimeToWait.
''' </summary>
Public Class clsNetworkManagement

    Private ComputerName As String
    Private Force As Boolean
    Private WaitTime As Integer
    Private WithEvents WaitTimer As New Timers.Timer
    Private UseGivenCredentials As Boolean
    Private GivenUser As String
    Private GivenPass As String

    Public Property ForceReboot() As Boolean
        Get
            Return Force
        End Get
        Set(value As Boolean)
            Force = value
        End Set
    End Property

    Public Property cName() As String
        Get
            Return ComputerName
        End Get
        Set(value As String)
            ComputerName = value
        End Set
    End Property

    ''' <summary>
    ''' Used as a Timers.Timer interval, so the unit is milliseconds: 30000 waits 30 seconds. Zero
    ''' or less acts at once.
    ''' </summary>
    Public Property TimeToWait() As Integer
        Get
            Return WaitTime
        End Get
        Set(value As Integer)
            WaitTime = value
        End Set
    End Property

    ''' <summary>
    ''' Restarts at once and returns a status text. If the query returns no instance, the result is
    ''' Nothing.
    ''' </summary>
    Public Function Reboots(Computer As String) As String
        Dim sHandledScope As ManagementScope
        Dim oConnectOptions As ConnectionOptions
        sHandledScope = Nothing
        oConnectOptions = New ConnectionOptions()
        Dim namespace2 As String = "\\" & Computer & "\root\cimv2"
        Dim UserPass As String() = GetUserName(SelectedGroup, Computer)
        Dim UserName, Password As String
        'Pass your user id/password
        If Not UserPass(0) = "" And Not UserPass(1) = "" Then
            UserName = UserPass(0)
            Password = UserPass(1)
            oConnectOptions.Username = UserName
            oConnectOptions.Password = Password
            sHandledScope = New ManagementScope(namespace2, oConnectOptions)
        Else
            sHandledScope = New ManagementScope(namespace2)
        End If

        Try
            Dim oQuery As ObjectQuery = New ObjectQuery("SELECT * FROM Win32_OperatingSystem")
            Dim oSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(sHandledScope, oQuery)
            Dim results As ManagementObjectCollection = oSearcher.Get()
            For Each Servic As ManagementObject In results
                Dim oInputArgs() As String = {""}
                Servic.InvokeMethod("Reboot", oInputArgs)
                Reboots = "Rebooting " & Computer
                ' Only the first operating system instance is restarted.
                Exit For
            Next
        Catch excp As Exception
            Reboots = "Failed to reboot the computer.  Reason: " + excp.Message
        End Try

    End Function


    ''' <summary>
    ''' With a delay, the timer calls Reboot2 on a thread-pool thread, so the message box in Reboot2
    ''' appears from that thread.
    ''' </summary>
    Public Sub Reboot()
        If WaitTime > 0 Then
            UseGivenCredentials = False
            WaitTimer.Interval = WaitTime
            WaitTimer.Start()
        Else
            Reboot2()
        End If
    End Sub

    Private Sub Reboot2()
        Dim sHandledScope As ManagementScope
        Dim oConnectOptions As ConnectionOptions
        sHandledScope = Nothing
        oConnectOptions = New ConnectionOptions()
        Dim namespace2 As String = "\\" & ComputerName & "\root\cimv2"
        Dim UserPass As String() = GetUserName(SelectedGroup, ComputerName)
        Dim UserName, Password As String
        'Pass your user id/password
        If Not UserPass(0) = "" And Not UserPass(1) = "" Then
            UserName = UserPass(0)
            Password = UserPass(1)
            oConnectOptions.Username = UserName
            oConnectOptions.Password = Password
            sHandledScope = New ManagementScope(namespace2, oConnectOptions)
        Else
            sHandledScope = New ManagementScope(namespace2)
        End If

        'connect to cimv2 object
        Try
            Dim oQuery As ObjectQuery = New ObjectQuery("SELECT * FROM Win32_OperatingSystem")
            Dim oSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(sHandledScope, oQuery)
            Dim results As ManagementObjectCollection = oSearcher.Get()
            For Each Servic As ManagementObject In results
                ' A size of 2 gives three elements, indices 0 to 2.
                Dim oInputArgs(2) As String

                If Force Then
                    ' Win32Shutdown flags: 2 (reboot) plus 4 (force) gives 6.
                    oInputArgs(0) = "6"
                    oInputArgs(1) = "0"
                Else
                    oInputArgs(0) = "2"
                    oInputArgs(1) = "0"
                End If

                Servic.InvokeMethod("Win32Shutdown", oInputArgs)
            Next
        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
    End Sub


    Public Sub Reboot(username As String, password As String)
        If WaitTime > 0 Then
            UseGivenCredentials = True
            GivenUser = username
            GivenPass = password
            WaitTimer.Interval = WaitTime
            WaitTimer.Start()
        Else
            Reboot2(username, password)
        End If
    End Sub

    Private Sub Reboot2(Username As String, Password As String)
        Dim sHandledScope As ManagementScope
        Dim oConnectOptions As ConnectionOptions
        sHandledScope = Nothing
        oConnectOptions = New ConnectionOptions()
        Dim namespace2 As String = "\\" & ComputerName & "\root\cimv2"
        Dim UserPass As String() = GetUserName(SelectedGroup, ComputerName)
        If Not Username = "" Then UserPass = New String() {Username, Password}
        Dim UserName2, Password2 As String
        'Pass your user id/password
        If Not UserPass(0) = "" And Not UserPass(1) = "" Then
            UserName2 = UserPass(0)
            Password2 = UserPass(1)
            oConnectOptions.Username = UserName2
            oConnectOptions.Password = Password2
            sHandledScope = New ManagementScope(namespace2, oConnectOptions)
        Else
            sHandledScope = New ManagementScope(namespace2)
        End If

        'connect to cimv2 object
        Try
            Dim oQuery As ObjectQuery = New ObjectQuery("SELECT * FROM Win32_OperatingSystem")
            Dim oSearcher As ManagementObjectSearcher = New ManagementObjectSearcher(sHandledScope, oQuery)
            Dim results As ManagementObjectCollection = oSearcher.Get()
            For Each Servic As ManagementObject In results
                Dim oInputArgs(2) As String

                If Force Then
                    oInputArgs(0) = "6"
                    oInputArgs(1) = "0"
                End If

                Servic.InvokeMethod("Reboot", oInputArgs)
            Next
        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
    End Sub

    Private Sub TimerTicked(sender As Object, e As Timers.ElapsedEventArgs) Handles WaitTimer.Elapsed
        ' Timers.Timer repeats by default, so it is stopped first to act only once per Reboot
        ' call.
        WaitTimer.Stop()
        If UseGivenCredentials Then
            Reboot2(GivenUser, GivenPass)
        Else
            Reboot2()
        End If
    End Sub

End Class
