Namespace VNCScanSettings
''' <summary>
''' The maintenance log of one computer, GetClientsPath()\host_maint.xml: one section per entry,
''' named by its date and time, with keys User, Subject and Text.
''' </summary>
Public Class MaintenanceLogs
    Private _settings As clsXML.Settings
    Private _host As String

    Public Sub New(ByVal HostName As String)
        _host = HostName
        _settings = New clsXML.Settings("Maint", GetClientsPath() & "\" & HostName & "_maint.xml")
    End Sub

    Public Sub AddLog(ByVal HostName As String, ByVal Subject As String, ByVal Text As String)
        If HostName <> _host Then
            _host = HostName
            _settings.ChangeDocument("Maint", GetClientsPath() & "\" & HostName & "_maint.xml")
        End If
        Dim stamp As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim section As String = stamp
        Dim n As Integer = 1
        Do While _settings.GetSettingStr(section, "Subject", Nothing) IsNot Nothing
            n += 1
            section = stamp & " (" & n & ")"
        Loop
        _settings.SaveSettingStr(section, "User", Environment.UserName)
        _settings.SaveSettingStr(section, "Subject", Subject)
        _settings.SaveSettingStr(section, "Text", Text)
    End Sub

    Public Sub DeleteEntry(ByVal Section As String)
        _settings.DeleteKey(Section, "")
    End Sub

    ''' <summary>
    ''' Every entry as text: date, user, subject and text, one block per entry.
    ''' </summary>
    Public Function GetLogsText() As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("Maintenance log for " & _host)
        sb.AppendLine()
        Try
            For Each section As String In _settings.GetSectionNames
                If section Is Nothing OrElse section = "" Then Continue For
                sb.AppendLine("Date: " & section)
                sb.AppendLine("User: " & _settings.GetSettingStr(section, "User", ""))
                sb.AppendLine("Subject: " & _settings.GetSettingStr(section, "Subject", ""))
                sb.AppendLine(_settings.GetSettingStr(section, "Text", ""))
                sb.AppendLine()
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Return sb.ToString
    End Function
End Class
End Namespace
