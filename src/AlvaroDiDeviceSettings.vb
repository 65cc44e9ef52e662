''' <summary>
''' Enums for the digital-input device's settings. The first member of each is the value
''' AlvaroDiDevice starts with, and together they give the all-off switch state.
''' </summary>
Public NotInheritable Class AlvaroDiDeviceSettings
    Public Enum Mode
        Alarm
        Pulse
    End Enum

    Public Enum ContactsType
        NormalOpen
        NormalClose
    End Enum

    Public Enum AlarmNoticeType
        BothSide
        OneSide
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
