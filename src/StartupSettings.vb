''' <summary>
''' Start-up settings: whether to start collecting at once, the settings file to load and the
''' initial ID. The values are fixed at construction and have no setters.
''' </summary>
Public NotInheritable Class StartupSettings
    Private mAutoStart As Boolean = False
    Private mSettingsPath As String = String.Empty
    Private mInitialId As Integer = 0

#Region "Class Constructors"
    Public Sub New(autoStart As Boolean,
                   settingsPath As String,
                   initialId As Integer)
        mAutoStart = autoStart
        mSettingsPath = settingsPath
        mInitialId = initialId
    End Sub
#End Region

#Region "Properties"
    Public Function GetAutoStart() As Boolean
        Return mAutoStart
    End Function
    Public Function GetSettingsPath() As String
        Return mSettingsPath
    End Function
    Public Function GetInitialId() As Integer
        Return mInitialId
    End Function
#End Region

End Class
