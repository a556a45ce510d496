Imports System.Configuration

''' <summary>
''' Reads and writes the appSettings of the program's own .exe.config.
''' </summary>
Public Class clsConfig

    Public Shared Function GetAppSettingString(ByVal key As String, ByVal defaultValue As String) As String
        Dim value As String = ConfigurationManager.AppSettings(key)
        If value Is Nothing Then
            Return defaultValue
        End If
        Return value
    End Function

    Public Shared Sub SetAppSettingString(ByVal key As String, ByVal value As String)
        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        If config.AppSettings.Settings(key) Is Nothing Then
            config.AppSettings.Settings.Add(key, value)
        Else
            config.AppSettings.Settings(key).Value = value
        End If
        config.Save(ConfigurationSaveMode.Modified)
        ConfigurationManager.RefreshSection("appSettings")
    End Sub
End Class
