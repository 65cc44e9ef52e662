''' <summary>
''' Checks a received uplink exchange and records a status for its first decoded packet. The status
''' is reset to OK, and each later check that fails overwrites it, with expiry checked last. The
''' method returns False only when base validation fails or no packet decodes; conversion errors or
''' expiry still return True with the status set.
''' </summary>
Public NotInheritable Class TelvatoTempHumMessageHandler
    Inherits UplinkValidatorBase

    Private _device As SigfoxModbusGW.TelvatoTempHumDevice
    Private _expireSec As Integer = -1

    Public Sub New(ByVal device As SigfoxModbusGW.TelvatoTempHumDevice)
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
        End If

        Return True
    End Function

    Private Function GetExpireSeconds() As Integer
        If _expireSec = -1 Then
            ' Cached after the first call; a 300-second send interval gives a 480-second window.
            _expireSec = _device.GetSendIntervalInSec() + 180
        End If

        Return _expireSec
    End Function

End Class
