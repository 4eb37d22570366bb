''' <summary>
''' Holds a settings path; its private loader only checks whether DataPath exists.
''' </summary>
Public Class clsCompanies

    Private _SettingsPath As String

    Public Sub New()

    End Sub

    Private Sub LoadCompanies()
        If System.IO.Directory.Exists(DataPath) = False Then

        Else

        End If
    End Sub

End Class
