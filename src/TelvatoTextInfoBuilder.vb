''' <summary>
''' Maps the send interval of the device given at construction to a display string from
''' StringResolver, with one resource for each of four listed intervals and a fallback for any other
''' value.
''' </summary>
Public NotInheritable Class TelvatoTextInfoBuilder

    Private device As TelvatoTempHumDevice

    Public Sub New(ByRef targetDevice As TelvatoTempHumDevice)
        device = targetDevice
    End Sub

    Public Function GetSendIntervalText() As String
        Dim text As String
        ' The interval is read at each call, so later changes to the device's setting show in the
        ' next result.
        Select Case device.SendInterval
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min15
                text = StringResolver.GetString(-1407419024)
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min30
                text = StringResolver.GetString(-1407419069)
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour1
                text = StringResolver.GetString(-1407419050)
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour2
                text = StringResolver.GetString(-1407419222)
            ' Any unlisted value lands here, so text is always assigned before returning.
            Case Else
                text = StringResolver.GetString(-1407419202)
        End Select
        Return text
    End Function

End Class
