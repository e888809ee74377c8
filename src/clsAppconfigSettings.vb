''' <summary>
''' Reads and writes this PC's own settings: the appSettings of the program's .config file
''' (splitter sizes, scanner and serial port, label paths, Mode ...).
''' </summary>
Public Class clsAppconfigSettings

    ''' <summary>
    ''' Returns the value of strKey, or Nothing when the key is not there.
    ''' </summary>
    Public Shared Function ReadSetting(ByVal strKey As String) As String
        Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)
        Dim element As System.Configuration.KeyValueConfigurationElement = config.AppSettings.Settings(strKey)
        If element Is Nothing Then Return Nothing
        Return element.Value
    End Function

    ''' <summary>
    ''' Sets strKey to value, adding the key when it is not there, and saves the file.
    ''' </summary>
    Public Shared Sub WriteSetting(ByVal strKey As String, ByVal value As Object)
        Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)
        If config.AppSettings.Settings(strKey) Is Nothing Then
            config.AppSettings.Settings.Add(strKey, CStr(value))
        Else
            config.AppSettings.Settings(strKey).Value = CStr(value)
        End If
        config.Save(System.Configuration.ConfigurationSaveMode.Modified)
        System.Configuration.ConfigurationManager.RefreshSection("appSettings")
    End Sub

End Class
