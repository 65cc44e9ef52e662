''' <summary>
''' Validates an uplink exchange for one device. It runs the base validation first, then takes the
''' first received packet and checks that its data begins with the expected device family. It then
''' sets a connection status and tries to map the packet into the basic-info and message-value
''' validators. Conversion failures and expired messages only change that status; once the family
''' matches, the method returns True. The expiry window is taken from the device's send interval on
''' first use and cached.
''' </summary>
Public NotInheritable Class AlvaroDiDeviceVerifier
    Inherits UplinkValidatorBase

    Private mDevice As SigfoxModbusGW.AlvaroDiDevice
    ''' <summary>
    ''' A value of -1 means the window has not been computed yet. After GetExpireSeconds fills it,
    ''' the value never changes, so a later change to the device's send interval is not picked up.
    ''' </summary>
    Private mExpireSeconds As Integer = -1

    Public Sub New(ByVal deviceObj As SigfoxModbusGW.AlvaroDiDevice)
        Me.mDevice = deviceObj
    End Sub

    Public Overrides Async Function ValidateRequestAsync(ByVal sfResult As HttpExchange) As Task(Of Boolean)
        If Not Await Me.RunValidationAsync(sfResult) Then
            Return False
        Else
            Dim respData As ReceivedPacket = sfResult.GetPayload().GetFirstMessage()
            If IsNothing(respData) Then
                Me._basicInfoValidator.SetStatus(ConnectionStatus.MessageNothing)
                Return False
            Else
                If Not Me.IsDataContentMatch(respData) Then
                    Me._basicInfoValidator.SetStatus(ConnectionStatus.UnmatchPayload)
                    Return False
                Else
                    ' OK is set first, and each failing check below overwrites it, so the last
                    ' failure wins. For example, a base conversion error followed by an expired
                    ' message ends as ExpiredMessage.
                    Me._basicInfoValidator.SetStatus(ConnectionStatus.OK)
                    ' 判斷Raw資料是否可以轉成 base
                    If Not Me._basicInfoValidator.MapMessage(respData) Then
                        Me._basicInfoValidator.SetStatus(ConnectionStatus.BaseConvertError)
                    End If
                    ' 判斷Raw資料是否可以轉成 Msg
                    If Not Me._messageValueValidator.ApplyValues(respData) Then
                        Me._basicInfoValidator.SetStatus(ConnectionStatus.MsgConvertError)
                    End If
                    ' 判斷資料是否是過期資料
                    If respData.IsExpired(Me.GetExpireSeconds()) Then
                        Me._basicInfoValidator.SetStatus(ConnectionStatus.ExpiredMessage)
                    End If
                    ' True is returned even when the status reports a conversion error or expiry,
                    ' so callers must read the status to tell these cases apart.
                    Return True
                End If
            End If
        End If
    End Function

    Private Function IsDataContentMatch(ByVal respData As ReceivedPacket) As Boolean
        Dim devFamily As String = String.Empty
        ' The first four units of the data, starting at offset 0, are decoded from hex. A decode
        ' failure is treated the same as a family mismatch.
        If Not SafeConverter.TryHexToString(respData.data, 0, 4, devFamily) Then
            Return False
        Else
            If devFamily = StringResolver.GetString(-1407420217) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    Private Function GetExpireSeconds() As Integer
        If Me.mExpireSeconds = -1 Then
            ' Message過期時間為 Send Interval + 180秒
            Me.mExpireSeconds = Me.mDevice.GetSendIntervalInSec() + 180
        End If
        Return Me.mExpireSeconds
    End Function

End Class
