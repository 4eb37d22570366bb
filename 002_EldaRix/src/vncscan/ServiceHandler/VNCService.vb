Imports System.ServiceProcess
Imports System.Threading
Imports System.Timers
Imports Microsoft.Win32

Namespace vncscan.ServiceHandler
''' <summary>
''' Starts or stops the VNC service on a remote computer on a background thread. The outcome is left
''' in Success, not returned.
''' </summary>
Public Class VNCService
    Dim MyComputer As String
    Dim WithEvents mServiceControl As ServiceController
    Public ServiceName As String
    Private WithEvents _Timer As New System.Timers.Timer
    Dim TookTooLong, Success As Boolean
    Public Event Tick()
    Public Sub New(ComputerName As String)
        MyComputer = ComputerName
        ServiceName = GetServiceName()
        ' 15000 ms means a Tick every 15 seconds while the timer runs.
        _Timer.Interval = 15000
    End Sub

    ''' <summary>
    ''' Returns the real key name of winvnc or winvnc4, matched case-insensitively, or "" if the
    ''' remote registry cannot be opened. If neither key exists, it returns Nothing.
    ''' </summary>
    Private Function GetServiceName() As String
        Const regkey As String = "SYSTEM\CurrentControlSet\Services"
        Dim rk2 As RegistryKey
        Try
            rk2 = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, MyComputer)
            rk2 = rk2.OpenSubKey(regkey)
        Catch ex As Exception
            Return ""
        End Try

        Dim s() As String = rk2.GetSubKeyNames
        Dim i As Integer


        For i = 0 To UBound(s)
            Select Case LCase(s(i))
                Case "winvnc"
                    Return s(i)
                Case "winvnc4"
                    Return s(i)
            End Select
        Next

    End Function

    Public Function ServiceStatus() As ServiceProcess.ServiceControllerStatus
        Try
            Return mServiceControl.Status
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Either service name may be installed, so both are tried. The second assignment wins, so the
    ''' status check reads WinVNC4.
    ''' </summary>
    Private Sub StartThread()
        Try
            mServiceControl = New ServiceController("WinVNC", MyComputer)
            mServiceControl.Start()
        Catch ex As Exception

        End Try

        Try
            mServiceControl = New ServiceController("WinVNC4", MyComputer)
            mServiceControl.Start()
        Catch ex As Exception

        End Try


        ' Gives the service 2 seconds to leave the stopped state before its status is read.
        Try
            Thread.Sleep(2000)
            If mServiceControl.Status = ServiceControllerStatus.Running Or mServiceControl.Status = ServiceControllerStatus.StartPending Then
                Success = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub StopThread()
        Try
            mServiceControl = New ServiceController("WinVNC", MyComputer)
            mServiceControl.Stop()
        Catch ex As Exception

        End Try

        Try
            mServiceControl = New ServiceController("WinVNC4", MyComputer)
            mServiceControl.Stop()
        Catch ex As Exception

        End Try
        Try
            Thread.Sleep(2000)
            If mServiceControl.Status = ServiceControllerStatus.Running Or mServiceControl.Status = ServiceControllerStatus.StartPending Then
                Success = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub StopService(compname As String)
        ' Set before the thread starts because the thread reads this field.
        MyComputer = compname
        Dim Starter As New Thread(AddressOf StopThread)
        Starter.Start()
    End Sub

    Public Sub StartService(CompName As String)
        MyComputer = CompName
        Dim Starter As New Thread(AddressOf StartThread)
        Starter.Start()
    End Sub

    Private Sub TimerExpired(sender As Object, e As ElapsedEventArgs) Handles _Timer.Elapsed
        RaiseEvent Tick()
    End Sub
End Class
End Namespace
