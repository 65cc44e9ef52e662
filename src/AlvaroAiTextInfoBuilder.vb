''' <summary>
''' Holds a reference to the device, so each call reflects its current settings.
''' </summary>
Public NotInheritable Class AlvaroAiTextInfoBuilder

    ''' <summary>
    ''' Set once by the constructor and never replaced. ByRef only affects the caller's variable: if
    ''' the caller later points that variable at another device, this builder keeps reading the
    ''' first one.
    ''' </summary>
    Private _ai As AlvaroAiDevice

    Sub New(ByRef ai As AlvaroAiDevice)
        _ai = ai
    End Sub

    ''' <summary>
    ''' There are only two outcomes, chosen by IsSendTypeTest alone, so any send type that is not
    ''' Test gets the second text.
    ''' </summary>
    Public Function GetSendTypeText() As String
        If _ai.IsSendTypeTest() Then
            Return StringResolver.GetString(-1407420326)
        Else
            Return StringResolver.GetString(-1407420505)
        End If
    End Function

    Public Function GetLampText() As String
        If _ai.IsLampTypeBlink() Then
            Return StringResolver.GetString(-1407420532)
        Else
            Return StringResolver.GetString(-1407420519)
        End If
    End Function

    Public Function GetSendIntervalText() As String
        ' Matches on the interval's minute value; for example, 60 selects the Hour1 text, and a
        ' value such as 30 falls through to the default text.
        Select Case _ai.SendInterval
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Min15
                Return StringResolver.GetString(-1407419024)
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour1
                Return StringResolver.GetString(-1407419050)
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour6
                Return StringResolver.GetString(-1407420420)
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour12
                Return StringResolver.GetString(-1407420432)
            ' Any interval outside the four listed values falls back to one default text.
            Case Else
                Return StringResolver.GetString(-1407419202)
        End Select
    End Function

End Class
