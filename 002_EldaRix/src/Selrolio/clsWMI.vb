Imports System.Management

Namespace Selrolio
''' <summary>
''' WMI access to one remote computer: its VNC service, its operating system and local account
''' passwords. Failures leave their message in LastError.
''' </summary>
Public Class clsWMI
    Private Host As String
    Private _LastError As String = ""

    ' Service names the VNC servers install under.
    Private Shared ReadOnly VNCServiceNames() As String = {"winvnc", "winvnc4", "uvnc_service", "tvnserver"}

    Public Sub New(ByVal ComputerName As String)
        Host = ComputerName
    End Sub

    ''' <summary>
    ''' The message of the last failure, "" after a success.
    ''' </summary>
    Public ReadOnly Property LastError() As String
        Get
            Return _LastError
        End Get
    End Property

    ''' <summary>
    ''' Scope of root\cimv2 on the host, with the stored Windows credentials of the computer or
    ''' its group when there are any, else with the caller's own.
    ''' </summary>
    Private Function GetScope() As ManagementScope
        Dim UserPass As String() = GetUserName(SelectedGroup, Host)
        Try
            If UserPass(0) <> "" And UserPass(1) <> "" Then
                Return GetScope(UserPass(0), UserPass(1))
            End If
        Catch ex As Exception
        End Try
        Return GetScope("", "")
    End Function

    ''' <summary>
    ''' Scope of root\cimv2 on the host, with UserName/Password when a user name is set.
    ''' </summary>
    Friend Function GetScope(ByVal UserName As String, ByVal Password As String) As ManagementScope
        Dim path As String = "\\" & Host & "\root\cimv2"
        Dim scope As ManagementScope
        If UserName <> "" Then
            Dim opts As New ConnectionOptions()
            opts.Username = UserName
            opts.Password = Password
            scope = New ManagementScope(path, opts)
        Else
            scope = New ManagementScope(path)
        End If
        Return scope
    End Function

    ''' <summary>
    ''' Starts ("start") or stops ("stop") the VNC service of the host. True when a VNC service was
    ''' found and it accepted the request or was already in that state.
    ''' </summary>
    Public Function ControlVNCService(ByVal Action As String) As Boolean
        _LastError = ""
        Dim method As String
        Select Case LCase(Trim(Action))
            Case "start"
                method = "StartService"
            Case "stop"
                method = "StopService"
            Case Else
                _LastError = "Unknown service action: " & Action
                Return False
        End Select
        Try
            Dim scope As ManagementScope = GetScope()
            Dim searcher As New ManagementObjectSearcher(scope, New ObjectQuery("SELECT * FROM Win32_Service"))
            For Each svc As ManagementObject In searcher.Get()
                Dim name As String = LCase(CStr(svc("Name")))
                If Array.IndexOf(VNCServiceNames, name) >= 0 Then
                    Dim ret As Object = svc.InvokeMethod(method, Nothing)
                    Dim code As Integer = CInt(ret)
                    ' 0 = done; 10 = already running (start); 5 = cannot accept control (stop of a
                    ' stopped service).
                    If code = 0 Or (method = "StartService" And code = 10) Or (method = "StopService" And code = 5) Then
                        DW(Host & ": " & method & " " & CStr(svc("Name")) & " returned " & code)
                        Return True
                    End If
                    _LastError = method & " " & CStr(svc("Name")) & " returned " & code
                    DW(Host & ": " & _LastError)
                    Return False
                End If
            Next
            _LastError = "No VNC service found on " & Host
        Catch ex As Exception
            _LastError = ex.Message
            DW(Host & ": ControlVNCService " & Action & " - " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' "name|version" of the host's operating system, "" when it cannot be read.
    ''' </summary>
    Public ReadOnly Property OsName() As String
        Get
            _LastError = ""
            Try
                Dim scope As ManagementScope = GetScope()
                Dim searcher As New ManagementObjectSearcher(scope, New ObjectQuery("SELECT * FROM Win32_OperatingSystem"))
                For Each os As ManagementObject In searcher.Get()
                    Return Trim(CStr(os("Caption"))) & "|" & Trim(CStr(os("Version")))
                Next
            Catch ex As Exception
                _LastError = ex.Message
                DW(Host & ": OsName - " & ex.Message)
            End Try
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Sets the password of the local account UserName on the host, connecting as the current
    ''' user.
    ''' </summary>
    Public Function ChangeWindowsPassword(ByVal UserName As String, ByVal NewPassword As String) As Boolean
        Return ChangeWindowsPassword(UserName, NewPassword, "", "")
    End Function

    ''' <summary>
    ''' Sets the password of the local account UserName on the host, connecting as AdminUser.
    ''' The host runs "net user" for it (Win32_Process.Create); True when that was started.
    ''' </summary>
    Public Function ChangeWindowsPassword(ByVal UserName As String, ByVal NewPassword As String, ByVal AdminUser As String, ByVal AdminPassword As String) As Boolean
        _LastError = ""
        If Trim(UserName) = "" Then
            _LastError = "No user name given"
            Return False
        End If
        Try
            Dim scope As ManagementScope = GetScope(AdminUser, AdminPassword)
            Dim proc As New ManagementClass(scope, New ManagementPath("Win32_Process"), New ObjectGetOptions())
            Dim args() As Object = {"net user " & Quote(UserName) & " " & Quote(NewPassword), Nothing, Nothing, Nothing}
            Dim code As Integer = CInt(proc.InvokeMethod("Create", args))
            If code = 0 Then Return True
            _LastError = "Win32_Process.Create returned " & code
        Catch ex As Exception
            _LastError = ex.Message
            DW(Host & ": ChangeWindowsPassword - " & ex.Message)
        End Try
        Return False
    End Function

    Private Shared Function Quote(ByVal s As String) As String
        Return """" & Replace(s, """", "\""") & """"
    End Function
End Class
End Namespace
