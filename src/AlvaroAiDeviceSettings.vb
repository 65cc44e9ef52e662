Public NotInheritable Class AlvaroAiDeviceSettings
    Public Enum SendType
        Test
        Ack
    End Enum

    Public Enum LampType
        Blink
        Non
    End Enum

    ''' <summary>
    ''' Each value is the interval in minutes.
    ''' </summary>
    Public Enum SendIntervalMinutesType
        Min15 = 15
        Hour1 = 60
        Hour6 = 360
        Hour12 = 720
    End Enum
End Class
