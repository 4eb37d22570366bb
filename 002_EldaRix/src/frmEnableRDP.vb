Imports System
Imports Microsoft.Win32
Imports System.Threading.Thread
Imports System.ServiceProcess
Public Class frmEnableRDP

    Private MyComputer As String


    '***************************************************************************
    '*Sub name: frmEnableRDP_Load
    '*Purpose: onload object
    '*Inputs:
    '*Outputs:
    Private Sub frmEnableRDP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    '***************************************************************************
    '*Sub name: frmEnableRDP
    '*Purpose:
    '*Inputs: The computer what we are going to be remoting in on
    '*Outputs: none
    Public Sub New(ByVal ComputerName As String)
        MyComputer = ComputerName
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Titles are set after InitializeComponent, which would otherwise overwrite them with the
        ' designer text.
        Me.Text = "Enable RDP on " & MyComputer
        Me.grpStatus.Text = "Enabling RDP on " & MyComputer

        ' The whole sequence runs inside the constructor, so the caller blocks until it ends and
        ' the form appears with the log already complete.
        EnableRDP()


    End Sub
    '***************************************************************************
    '*Sub name: EnableRDP
    '*Purpose:
    '*Inputs: none
    '*Outputs: none

    Private Sub EnableRDP()
        Dim s As New EldaRix.vncscan.clsVNCScanner.clsScanSinglePort
        Me.lstEnableStatus.Items.Add("Checking for port 445")
        Me.pb1.Value = 3
        ' First we have to make sure the Remote Registry Service is running
        ' If its not, then well start it.  We have to make sure the port is open


        If s.IsResponding(MyComputer, "445", 2000) = True Then
            Me.lstEnableStatus.Items.Add("Port 445 is alive!")
            Me.pb1.Value = 4
            ' A failure to start Remote Registry is ignored here; the remote registry open in
            ' EnableTS then fails instead.
            Try
                StartRemoteReg()

            Catch ex As Exception

            End Try

            ' EnableTS handles its own errors, so a failed registry write still goes on to the
            ' restart and progress 6.
            Try
                '' Now enable RDP.  This enables the registry setting fDenyTSConnections = 0
                EnableTS()
                Me.pb1.Value = 6
                RestartTS()
                ' Restart RDP.  Kind like going from an enables - disabled - OFF state

                Me.pb1.Value = 8
            Catch ex As Exception
                Me.lstEnableStatus.Items.Add(ex.Message)
            End Try


        Else
            Me.lstEnableStatus.Items.Add("Not listening on port 445.  Can not continue")
        End If
        ' Lets check to see if we can connect.

        If CheckTS() = True Then
            Me.lstEnableStatus.Items.Add("Terminal Server is responding")
        Else
            Me.lstEnableStatus.Items.Add("Something may have went wrong but I'm not sure")
            Me.lstEnableStatus.Items.Add("A reboot may be required.")
        End If
        ' Progress runs 3, 4, 6, 8, 10 against the designer Maximum of 10.
        Me.pb1.Value = 10
        Me.lstEnableStatus.Items.Add("The process is completed.  You can close this window now")


    End Sub
    '***************************************************************************
    '*Sub name: EnableTS
    '*Purpose:  Enables the Terminal Server registry key fDenyTSConnection to 0 (1 = true)
    '* HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\fDenyTSConnections
    '* REG_DWORD Value 1 = Yes, 0 - No
    '*Inputs: none
    '*Outputs: none
    Private Sub EnableTS()

        Try
            Dim RK1 As RegistryKey
            Dim RK2 As RegistryKey
            Me.lstEnableStatus.Items.Add("Enabling Terminal Server")
            ' Opening the remote hive needs the Remote Registry service on the target.
            RK1 = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, MyComputer)
            ' OpenSubKey returns Nothing if the key is absent; the resulting error is caught
            ' below.
            RK2 = RK1.OpenSubKey("SYSTEM\CurrentControlSet\Control\Terminal Server", True)
            RK2.SetValue("TSEnabled", 1)
            ' 0 allows connections; TSEnabled is written as 1 alongside it.
            RK2.SetValue("fDenyTSConnections", 0)

            RK2.Flush()
            Me.lstEnableStatus.Items.Add("Terminal Server Enabled")
            'HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\fDenyTSConnections
        Catch ex As Exception

        End Try


    End Sub
    '***************************************************************************
    '*Sub name: RestartTS
    '*Purpose: Restarts the Terminal Services services
    '*Inputs: none
    '*Outputs: none
    Private Sub RestartTS()

        ' RDP is acting like a power up or down button.  We have to kind of flip 
        ' a switch for RDP to even accept connections, its backwards because as far
        ' as MS is concerened, RDP is always turned on.

        ' First we have to stop the service.  Just stopping it disables it
        ' we have to restart it.
        'Now the two services that are the daily pains are ...
        'Remote Desktop Help Session Manager
        'Terminal Services

        Try
            Me.lstEnableStatus.Items.Add("Stopping Terminal Services")
            ' The help session manager is cycled first, then Terminal Services; each stop and
            ' start has its own Try so a failed stop still attempts the start.
            Dim RDPMan As New ServiceController("Remote Desktop Help Session Manager", MyComputer)
            Try
                RDPMan.Stop()
                ' Wait for RDP for stop
                Do While RDPMan.Status <> ServiceProcess.ServiceControllerStatus.Stopped
                    RDPMan.Refresh()
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(50)
                Loop

            Catch ex As Exception
                Me.lstEnableStatus.Items.Add(ex.Message)
            End Try
            Try
                RDPMan.Start()
                ' Wait for RDP to come back and start
                Do While RDPMan.Status <> ServiceProcess.ServiceControllerStatus.Running
                    RDPMan.Refresh()
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(50)
                Loop
                Me.lstEnableStatus.Items.Add("Service Started")

            Catch ex As Exception
                Me.lstEnableStatus.Items.Add(ex.Message)
            End Try

        Catch ex As Exception
            Me.lstEnableStatus.Items.Add(ex.Message)
        End Try

        Try
            Me.lstEnableStatus.Items.Add("Stopping Terminal Services")
            Dim TSMan As New ServiceController("TermService", MyComputer)
            Try
                TSMan.Stop()
                ' Wait for RDP for stop
                Do While TSMan.Status <> ServiceProcess.ServiceControllerStatus.Stopped

                    TSMan.Refresh()
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(50)
                Loop

            Catch ex As Exception
                Me.lstEnableStatus.Items.Add(ex.Message)
            End Try
            Try
                TSMan.Start()
                ' Wait for RDP to come back and start
                Do While TSMan.Status <> ServiceProcess.ServiceControllerStatus.Running
                    TSMan.Refresh()
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(50)
                Loop
                Me.lstEnableStatus.Items.Add("Service Started")
            Catch ex As Exception
                Me.lstEnableStatus.Items.Add(ex.Message)
            End Try

        Catch ex As Exception

        End Try

    End Sub
    '***************************************************************************
    '*Sub name: CheckTS
    '*Purpose: Checks to see if we can connect to Terminal Server on port 3389
    '*Inputs: None
    '*Outputs: Boolean
    Private Function CheckTS() As Boolean


        Me.lstEnableStatus.Items.Add("Checking Terminal Services...")
        Try

            Dim clSV As New EldaRix.vncscan.clsVNCScanner.clsScanSinglePort
            ' 3389 is the default remote desktop port; any error counts as not responding.
            If clSV.IsResponding(MyComputer, "3389", 3000) = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function


    '***************************************************************************
    '*Sub name: StartRemoteReg
    '*Purpose: Starts the Remote Registry Services on the remote computer
    '*Inputs: none
    '*Outputs: none
    Private Sub StartRemoteReg()

        ' Only plain host names or addresses go on the command line
        If MyComputer Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(MyComputer, "^[A-Za-z0-9._:-]+$") Then
            Exit Sub
        End If

        Dim s As String = "sc.exe \\" & MyComputer & " start RemoteRegistry"
        ' Shell waits for sc.exe to exit, but its exit code is not read.
        Shell(s, AppWinStyle.Hide, True)



    End Sub


End Class
