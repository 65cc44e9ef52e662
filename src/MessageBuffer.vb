' Wraps the packet list read from the JSON "data" field and hands out its first packet.
Imports Newtonsoft.Json

Public NotInheritable Class MessageBuffer

    <JsonProperty("data")>
    Public Property Messages As List(Of ReceivedPacket)

    ''' <summary>
    ''' Returns Nothing when the list is missing or empty; AlvaroDiDeviceVerifier treats that case
    ''' as MessageNothing.
    ''' </summary>
    Public Function GetFirstMessage() As ReceivedPacket
        If IsNothing(Me.Messages) OrElse Me.Messages.Count < 1 Then
            Return Nothing
        Else
            Return Me.Messages.Item(0)
        End If
    End Function
End Class
