Namespace VNCScanSettings
''' <summary>
''' One user record in a company file. Setting UserName selects the record; every other setter
''' writes its value to the file at once.
''' </summary>
Public Class Users
    Private _settings As clsXML.Settings
    Private _userName As String

    Public Sub New(ByVal UserName As String, ByVal CompanyName As String)
        _userName = UserName
        _settings = New clsXML.Settings("Company", VNCScanSettings.Company.CompanyFile(CompanyName))
    End Sub

    Private Function GetValue(ByVal key As String) As String
        If _userName = "" Then Return ""
        Return _settings.GetSettingStr(_userName, key, "")
    End Function

    Private Sub SetValue(ByVal key As String, ByVal value As String)
        If _userName = "" Then Exit Sub
        If value Is Nothing Then value = ""
        _settings.SaveSettingStr(_userName, "UserName", _userName)
        _settings.SaveSettingStr(_userName, key, value)
    End Sub

    Public Property UserName() As String
        Get
            Return _userName
        End Get
        Set(ByVal value As String)
            _userName = value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return GetValue("EmailAddress")
        End Get
        Set(ByVal value As String)
            SetValue("EmailAddress", value)
        End Set
    End Property

    Public Property Title() As String
        Get
            Return GetValue("Title")
        End Get
        Set(ByVal value As String)
            SetValue("Title", value)
        End Set
    End Property

    Public Property Company() As String
        Get
            Return GetValue("Company")
        End Get
        Set(ByVal value As String)
            SetValue("Company", value)
        End Set
    End Property

    Public Property Department() As String
        Get
            Return GetValue("Department")
        End Get
        Set(ByVal value As String)
            SetValue("Department", value)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return GetValue("Description")
        End Get
        Set(ByVal value As String)
            SetValue("Description", value)
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return GetValue("FirstName")
        End Get
        Set(ByVal value As String)
            SetValue("FirstName", value)
        End Set
    End Property

    Public Property Initials() As String
        Get
            Return GetValue("Initials")
        End Get
        Set(ByVal value As String)
            SetValue("Initials", value)
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return GetValue("LastName")
        End Get
        Set(ByVal value As String)
            SetValue("LastName", value)
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return GetValue("Notes")
        End Get
        Set(ByVal value As String)
            SetValue("Notes", value)
        End Set
    End Property

    Public Property Telephone() As String
        Get
            Return GetValue("Telephone")
        End Get
        Set(ByVal value As String)
            SetValue("Telephone", value)
        End Set
    End Property

    Public Property Domain() As String
        Get
            Return GetValue("Domain")
        End Get
        Set(ByVal value As String)
            SetValue("Domain", value)
        End Set
    End Property

    Public Sub DeleteUser(ByVal UserName As String)
        _settings.DeleteKey(UserName, "")
    End Sub
End Class
End Namespace
