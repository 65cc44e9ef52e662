''' <summary>
''' Store of the start-up settings that DeviceAdapter forwards to.
''' </summary>
Public MustInherit Class DeviceDriver
    Public MustOverride Function LoadSettings() As StatusResult
    Public MustOverride Function SaveSettings(ByVal data As StatusResult) As Boolean
End Class
