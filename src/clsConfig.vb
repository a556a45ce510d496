Imports System.Configuration

''' <summary>
''' Reads and writes the appSettings of the program's own .exe.config. Each call opens the file, so a
''' value saved is what the next read gets.
''' </summary>
Public Class clsConfig

    Public Shared Function GetAppSettingString(ByVal key As String, ByVal defaultValue As String) As String
        Dim setting As KeyValueConfigurationElement = OpenConfig().AppSettings.Settings(key)
        If setting Is Nothing Then
            Return defaultValue
        End If
        Return setting.Value
    End Function

    Public Shared Sub SetAppSettingString(ByVal key As String, ByVal value As String)
        Dim config As Configuration = OpenConfig()
        If config.AppSettings.Settings(key) Is Nothing Then
            config.AppSettings.Settings.Add(key, value)
        Else
            config.AppSettings.Settings(key).Value = value
        End If
        config.Save(ConfigurationSaveMode.Modified)
    End Sub

    Private Shared Function OpenConfig() As Configuration
        Return ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
    End Function
End Class
