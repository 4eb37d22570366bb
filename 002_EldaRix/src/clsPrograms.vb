Imports System.Management

''' <summary>
''' Lists the programs installed on a computer (WMI Win32_Product).
''' </summary>
Public Class clsPrograms
    Public UserName As String = ""
    Public Password As String = ""
    Public ComputerName As String = ""

    ''' <summary>
    ''' Names of the installed programs, each once, with the version after the name when known.
    ''' Connects with UserName/Password when a user name is set. When the computer cannot be
    ''' read, the list holds what was read before the error.
    ''' </summary>
    Public Function GetPrograms() As ArrayList
        Dim list As New ArrayList
        Try
            Dim scope As ManagementScope = New Selrolio.clsWMI(ComputerName).GetScope(UserName, Password)
            Dim searcher As New ManagementObjectSearcher(scope, New ObjectQuery("SELECT * FROM Win32_Product"))
            For Each prod As ManagementObject In searcher.Get()
                Dim name As String = ""
                Dim version As String = ""
                Try
                    If prod("Name") IsNot Nothing Then name = Trim(CStr(prod("Name")))
                    If prod("Version") IsNot Nothing Then version = Trim(CStr(prod("Version")))
                Catch ex As Exception
                End Try
                If name <> "" Then
                    If version <> "" Then name = name & " " & version
                    If Not list.Contains(name) Then list.Add(name)
                End If
            Next
        Catch ex As Exception
            DW(ComputerName & ": GetPrograms - " & ex.Message)
        End Try
        Return list
    End Function
End Class
