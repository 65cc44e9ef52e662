''' <summary>
''' Store of the start-up settings that StartupSettingsAdapter forwards to.
''' </summary>
Public MustInherit Class StartupSettingsStore
    Public MustOverride Function LoadSettings() As StartupSettings
    Public MustOverride Function SaveSettings(ByVal data As StartupSettings) As Boolean
End Class
