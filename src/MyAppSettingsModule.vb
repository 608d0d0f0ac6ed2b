''' <summary>
''' Holds the one settings object that clsSettings.LoadSettings returns, shared application-wide.
''' </summary>
Friend Module MyAppSettingsModule
    Friend g_AppSettings As clsSettings = clsSettings.LoadSettings()
End Module
