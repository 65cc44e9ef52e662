''' <summary>
''' Forwards both calls to the store given at construction, without checks.
''' </summary>
Public NotInheritable Class StartupSettingsAdapter

    Private _store As StartupSettingsStore

    Public Sub New(store As StartupSettingsStore)
        _store = store
    End Sub

    Public Function LoadSettings() As StartupSettings
        Return _store.LoadSettings()
    End Function

    Public Function SaveSettings(settings As StartupSettings) As Boolean
        Return _store.SaveSettings(settings)
    End Function

End Class
