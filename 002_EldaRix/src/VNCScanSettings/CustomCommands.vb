Namespace VNCScanSettings
''' <summary>
''' The custom commands file (GetCommandsPath): one section per command, keys Name, Command, Folder
''' and commandwindowopen.
''' </summary>
Public Class CustomCommands
    Private _settings As clsXML.Settings

    Public Sub New()
        _settings = New clsXML.Settings("Commands", GetCommandsPath())
    End Sub

    Public Function GetSettingstr(ByVal CommandName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String
        Return _settings.GetSettingStr(CommandName, KeyName, DefaultValue)
    End Function

    Public Sub AddCommand(ByVal CommandLine As String, ByVal CommandName As String, ByVal Subfolder As String, ByVal KeepOpen As Boolean)
        Try
            _settings.SaveSettingStr(CommandName, "Name", CommandName)
            _settings.SaveSettingStr(CommandName, "Command", CommandLine)
            _settings.SaveSettingStr(CommandName, "Folder", Subfolder)
            _settings.SaveSettingStr(CommandName, "commandwindowopen", KeepOpen.ToString)
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub
End Class
End Namespace
