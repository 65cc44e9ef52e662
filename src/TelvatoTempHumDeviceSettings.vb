Public NotInheritable Class TelvatoTempHumDeviceSettings
    ''' <summary>
    ''' Each value is the interval in minutes.
    ''' </summary>
    Public Enum SendIntervalMinutesType
        Min15 = 15
        Min30 = 30
        Hour1 = 60
        Hour2 = 120
    End Enum
End Class
