''' <summary>
''' Holds one shared settings object, loaded from the settings file when the module is first used.
''' </summary>
Module MyAppSettingsModule

    Friend g_AppSettings As clsSettings = clsSettings.LoadSettings()


End Module
