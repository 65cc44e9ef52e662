''' <summary>
''' Forwards both calls to the driver given at construction, without checks.
''' </summary>
Public NotInheritable Class DeviceAdapter

    Private _driver As DeviceDriver

    Public Sub New(driver As DeviceDriver)
        _driver = driver
    End Sub

    Public Function GetDevice() As StatusResult
        Dim result As StatusResult = _driver.LoadSettings()
        Return result
    End Function

    Public Function CanHandle(status As StatusResult) As Boolean
        Dim result As Boolean = _driver.SaveSettings(status)
        Return result
    End Function

End Class
