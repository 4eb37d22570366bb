Imports System.Management

''' <summary>
''' Reads a remote computer's operating system name and version through WMI.
''' </summary>
Public Class clsNewRemoteInfo

    Public Structure HostDetails
        Public OSName As String
        Public OSVersion As String
    End Structure

    Public Sub New()
    End Sub

    ''' <summary>
    ''' OSName and OSVersion of Host (Win32_OperatingSystem Caption and Version), using the stored
    ''' Windows credentials for it; both "" when it cannot be reached.
    ''' </summary>
    Public Function GetInfo(ByVal Host As String) As HostDetails
        Dim d As New HostDetails
        d.OSName = ""
        d.OSVersion = ""
        Try
            Dim scope As ManagementScope
            Dim path As String = "\\" & Host & "\root\cimv2"
            Dim UserPass As String() = GetUserName(SelectedGroup, Host)
            If UserPass(0) <> "" And UserPass(1) <> "" Then
                Dim opts As New ConnectionOptions()
                opts.Username = UserPass(0)
                opts.Password = UserPass(1)
                scope = New ManagementScope(path, opts)
            Else
                scope = New ManagementScope(path)
            End If
            Dim searcher As New ManagementObjectSearcher(scope, New ObjectQuery("SELECT * FROM Win32_OperatingSystem"))
            For Each os As ManagementObject In searcher.Get()
                d.OSName = Trim(CStr(os("Caption")))
                d.OSVersion = Trim(CStr(os("Version")))
                Exit For
            Next
        Catch ex As Exception
            DW(Host & ": GetInfo - " & ex.Message)
        End Try
        Return d
    End Function
End Class
