''' <summary>
''' The saved settings: the appSettings of the config file beside ButtOut.exe. A key never set
''' reads as Nothing; Save writes the file, so the settings are there for the next run.
''' </summary>
Public Class ConfigurationManager

    Private Shared _config As System.Configuration.Configuration = _
        System.Configuration.ConfigurationManager.OpenExeConfiguration( _
            GetType(ConfigurationManager).Assembly.Location)

    Private Sub New()
    End Sub

    Public Shared Property Item(ByVal key As String) As String
        Get
            Dim setting As System.Configuration.KeyValueConfigurationElement = _
                _config.AppSettings.Settings(key)
            If setting Is Nothing Then
                Return Nothing
            End If
            Return setting.Value
        End Get
        Set(ByVal value As String)
            If _config.AppSettings.Settings(key) Is Nothing Then
                _config.AppSettings.Settings.Add(key, value)
            Else
                _config.AppSettings.Settings(key).Value = value
            End If
        End Set
    End Property

    Public Shared Sub Save()
        _config.Save(System.Configuration.ConfigurationSaveMode.Modified)
    End Sub

End Class
