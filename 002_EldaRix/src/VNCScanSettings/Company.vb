Namespace VNCScanSettings
''' <summary>
''' A company file, GetClientsPath()\Company_name.xml. Each user is a section named by the user
''' name that holds a UserName key.
''' </summary>
Public Class Company
    Private _settings As clsXML.Settings
    Private _name As String

    Public Sub New(ByVal CompanyName As String)
        _name = CompanyName
        _settings = New clsXML.Settings("Company", CompanyFile(CompanyName))
    End Sub

    Friend Shared Function CompanyFile(ByVal CompanyName As String) As String
        Return GetClientsPath() & "\Company_" & CompanyName & ".xml"
    End Function

    Public Function EnumerateUsers() As String()
        Dim found As New List(Of String)
        Try
            For Each section As String In _settings.GetSectionNames
                If section Is Nothing OrElse section = "" Then Continue For
                If _settings.GetSettingStr(section, "UserName", "") <> "" Then found.Add(section)
            Next
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Return found.ToArray
    End Function

    Public Sub DeleteUser(ByVal UserName As String)
        _settings.DeleteKey(UserName, "")
    End Sub
End Class
End Namespace
