''' <summary>
''' Turns the current settings of an AlvaroDiDevice into display strings. Each public getter
''' branches on the device's state and returns a string that StringResolver resolves by key. Most
''' getters first check IsAlarmMode and then hand off to a private helper for the alarm-on or
''' alarm-off case, so the device's mode decides which setting gets described. The builder keeps
''' only a reference to the device and reads it on every call, so each text reflects the device's
''' values at the moment it is requested.
''' </summary>
Public NotInheritable Class AlvaroDiTextInfoBuilder

    Private m_AlvaroDiDevice As AlvaroDiDevice

    Public Sub New(ByRef a_AlvaroDiDevice As AlvaroDiDevice)
        m_AlvaroDiDevice = a_AlvaroDiDevice
    End Sub

    Public Function GetAlarmModeText() As String
        If m_AlvaroDiDevice.IsAlarmMode() Then
            Return StringResolver.GetString(-1407420817)
        End If
        Return StringResolver.GetString(-1407420806)
    End Function

    Public Function GetContactsText() As String
        If m_AlvaroDiDevice.IsNormalOpenContacts() Then
            Return StringResolver.GetString(-1407420857)
        End If
        Return StringResolver.GetString(-1407420994)
    End Function

    ''' <summary>
    ''' In alarm mode the text depends on whether the notice type is both. Otherwise it is the same
    ''' fixed key that GetWatchDogInAlarmOff returns.
    ''' </summary>
    Public Function GetNoticeText() As String
        If m_AlvaroDiDevice.IsAlarmMode() Then
            Return GetAlarmNoticeTypeValue()
        End If
        Return GetAlarmNoticeTypeValueSendInterval()
    End Function

    Private Function GetAlarmNoticeTypeValue() As String
        If m_AlvaroDiDevice.IsNoticeTypeBoth() Then
            Return StringResolver.GetString(-1407421037)
        End If
        Return StringResolver.GetString(-1407420956)
    End Function

    Private Function GetAlarmNoticeTypeValueSendInterval() As String
        Return StringResolver.GetString(-1407420939)
    End Function

    Public Function GetWatchDogText() As String
        If m_AlvaroDiDevice.IsAlarmMode() Then
            Return GetWatchDogInAlarmOn()
        End If
        Return GetWatchDogInAlarmOff()
    End Function

    Private Function GetWatchDogInAlarmOn() As String
        If m_AlvaroDiDevice.WatchDogEnable Then
            Return StringResolver.GetString(-1407420982)
        End If
        Return StringResolver.GetString(-1407420991)
    End Function

    Private Function GetWatchDogInAlarmOff() As String
        Return StringResolver.GetString(-1407420939)
    End Function

    Public Function GetModeDetailText() As String
        If m_AlvaroDiDevice.IsAlarmMode() Then
            Return GetNoticeTypeInAlarmOn()
        End If
        Return GetNoticeTypeInAlarmOff()
    End Function

    ''' <summary>
    ''' BothSide and OneSide each get their own text. Any other AlarmNoticeType value falls back to
    ''' the key that GetNoticeTypeInAlarmOff also uses as its default.
    ''' </summary>
    Private Function GetNoticeTypeInAlarmOn() As String
        Select Case m_AlvaroDiDevice.AlarmNoticeType
            Case AlvaroDiDeviceSettings.AlarmNoticeType.BothSide
                Return StringResolver.GetString(-1407420968)
            Case AlvaroDiDeviceSettings.AlarmNoticeType.OneSide
                Return StringResolver.GetString(-1407421151)
        End Select
        Return StringResolver.GetString(-1407419202)
    End Function

    ''' <summary>
    ''' Only the four listed send intervals have texts of their own; any other SendInterval value
    ''' gets the shared fallback text.
    ''' </summary>
    Private Function GetNoticeTypeInAlarmOff() As String
        Select Case m_AlvaroDiDevice.SendInterval
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Min15
                Return StringResolver.GetString(-1407419024)
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour1
                Return StringResolver.GetString(-1407419050)
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour6
                Return StringResolver.GetString(-1407420420)
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour12
                Return StringResolver.GetString(-1407420432)
        End Select
        Return StringResolver.GetString(-1407419202)
    End Function
End Class
