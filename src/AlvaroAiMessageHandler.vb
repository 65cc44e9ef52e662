''' <summary>
''' Checks a received uplink exchange and records a connection status for its first decoded packet,
''' using an expiry window tied to the device's send interval. Once base validation passes, the
''' status is reset to OK and then overwritten by each later check that fails, so the last failure
''' wins; expiry outranks the AD converter flag. The method returns False only when base validation
''' fails or no packet decodes, and returns True otherwise, even when an error status was set.
''' </summary>
Public NotInheritable Class AlvaroAiMessageHandler
    Inherits UplinkValidatorBase

    Private _device As SigfoxModbusGW.AlvaroAiDevice
    Private _expireSec As Integer = -1

    Public Sub New(ByVal device As SigfoxModbusGW.AlvaroAiDevice)
        _device = device
    End Sub

    Public Overrides Async Function ValidateRequestAsync(ByVal message As HttpExchange) As Task(Of Boolean)
        If Not Await RunValidationAsync(message) Then
            Return False
        End If

        Dim decodedMessage As ReceivedPacket = message.GetPayload().GetFirstMessage()
        If IsNothing(decodedMessage) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.MessageNothing)
            Return False
        End If

        _basicInfoValidator.SetStatus(ConnectionStatus.OK)

        If Not _basicInfoValidator.MapMessage(decodedMessage) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.BaseConvertError)
        End If

        If Not _messageValueValidator.ApplyValues(decodedMessage) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.MsgConvertError)
        End If

        If decodedMessage.IsExpired(GetExpireSeconds()) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.ExpiredMessage)
        ElseIf IsAdConverterError(decodedMessage) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.AlvaroAiADConverterError)
        End If

        Return True
    End Function

    Private Function IsAdConverterError(ByVal packet As ReceivedPacket) As Boolean
        Dim parser As ValueParser = _messageValueValidator.GetParam(StringResolver.GetString(-1407420276))
        If IsNothing(parser) Then
            Return False
        End If

        ' Only a parsed value of exactly 1 counts as a converter error; when the parameter is
        ' absent there is no error.
        If parser.GetParsedValue() = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function GetExpireSeconds() As Integer
        If _expireSec = -1 Then
            ' Computed on the first call and then cached; for example, a 600-second send interval
            ' gives a 780-second window.
            _expireSec = _device.GetSendIntervalInSec() + 180
        End If

        Return _expireSec
    End Function

End Class
