''' <summary>
''' Builds the DeviceHandler for a DeviceRecord by comparing the record's actual device class name
''' with three resolved strings. Each matching branch casts ActualDeviceInfo with DirectCast, so the
''' name and the stored object type must agree or an InvalidCastException is thrown. The DI branch
''' chooses by mode: Alarm gives AlvaroUplinkValidator, Pulse gives AlvaroDiDeviceVerifier, and any
''' other mode gives Nothing, which makes the call return False. The AI and temperature-humidity
''' branches each build a single handler type. A built handler loads its mappings from the same
''' record, and that result is returned. An unmatched name returns False and leaves handler as
''' passed in.
''' </summary>
Public NotInheritable Class DeviceFactory

    ''' <summary>
    ''' 機器の種類に応じたハンドラーを取得します。
    ''' </summary>
    Public Shared Function TryGetDeviceHandler(record As DeviceRecord, ByRef handler As DeviceHandler) As Boolean
        Select Case record.GetActualDeviceClassName()
            Case StringResolver.GetString(-1407419601)
                Dim diDevice As AlvaroDiDevice = DirectCast(record.ActualDeviceInfo, AlvaroDiDevice)
                handler = CreateDiHandler(diDevice)
                If IsNothing(handler) Then
                    Return False
                End If
                Return handler.LoadMappings(record)

            Case StringResolver.GetString(-1407419636)
                Dim aiDevice As AlvaroAiDevice = DirectCast(record.ActualDeviceInfo, AlvaroAiDevice)
                handler = CreateAiHandler(aiDevice)
                If IsNothing(handler) Then
                    Return False
                End If
                Return handler.LoadMappings(record)

            Case StringResolver.GetString(-1407419543)
                Dim tempHumDevice As TelvatoTempHumDevice = DirectCast(record.ActualDeviceInfo, TelvatoTempHumDevice)
                handler = CreateTempHumHandler(tempHumDevice)
                If IsNothing(handler) Then
                    Return False
                End If
                Return handler.LoadMappings(record)

            Case Else
                Return False
        End Select
    End Function

    Private Shared Function CreateDiHandler(device As AlvaroDiDevice) As DeviceHandler
        Select Case device.Mode
            Case AlvaroDiDeviceSettings.Mode.Alarm
                Return New AlvaroUplinkValidator(device)
            Case AlvaroDiDeviceSettings.Mode.Pulse
                Return New AlvaroDiDeviceVerifier(device)
            Case Else
                Return Nothing
        End Select
    End Function

    Private Shared Function CreateAiHandler(device As AlvaroAiDevice) As DeviceHandler
        Return New AlvaroAiMessageHandler(device)
    End Function

    Private Shared Function CreateTempHumHandler(device As TelvatoTempHumDevice) As DeviceHandler
        Return New TelvatoTempHumMessageHandler(device)
    End Function

End Class
