''' <summary>
''' Checks an uplink HTTP exchange for an AlvaroDiDevice. The base class checks the transport status
''' and parses the payload, then the header of the first message must match one of six accepted
''' codes. The message's values are then mapped through the inherited mapper and registry. The
''' outcome is kept as a ConnectionStatus on the mapper, not only in the Boolean result.
''' </summary>
Public NotInheritable Class AlvaroUplinkValidator
    Inherits UplinkValidatorBase

    Private m_AlvaroDiDevice As AlvaroDiDevice
    ''' <summary>
    ''' -1 marks the expiry time as not yet computed; GetExpireSeconds fills it in on first use.
    ''' </summary>
    Private m_ExpireSeconds As Integer = -1
    Private m_ValidMessageHeaders As List(Of String)

    Public Sub New(ByVal a_AlvaroDiDevice As AlvaroDiDevice)
        MyBase.New()
        m_ValidMessageHeaders = New List(Of String)(
            New String() _
            {
              "00", "01", "10", "11", "20", "21"
            }
        )
        m_AlvaroDiDevice = a_AlvaroDiDevice
    End Sub

    Public Overrides Async Function ValidateRequestAsync(ByVal a_request As HttpExchange) As Task(Of Boolean)
        If Not Await RunValidationAsync(a_request) Then
            Return False
        End If

        Dim message As ReceivedPacket = a_request.GetPayload().GetFirstMessage()

        If IsNothing(message) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.MessageNothing)
            Return False
        End If

        If Not IsProperIfType(message) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.UnmatchPayload)
            Return False
        End If
        ' From here on the method returns True. Conversion and expiry problems show up only
        ' through the status, and each later SetStatus replaces the earlier one, so an expired
        ' message reports ExpiredMessage even after a conversion error.
        _basicInfoValidator.SetStatus(ConnectionStatus.OK)
        If Not _basicInfoValidator.MapMessage(message) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.BaseConvertError)
        End If

        If Not _messageValueValidator.ApplyValues(message) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.MsgConvertError)
        End If

        If message.IsExpired(GetExpireSeconds()) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.ExpiredMessage)
        End If
        Return True
    End Function

    Private Function IsProperIfType(ByVal a_message As ReceivedPacket) As Boolean
        Dim str As String = String.Empty
        If Not SafeConverter.TryHexToString(a_message.data, 0, 4, str) Then
            Return False
        End If
        Return m_ValidMessageHeaders.Contains(str)
    End Function

    Private Function GetExpireSeconds() As Integer
        If m_ExpireSeconds = -1 Then
            ' This is the send interval plus 180 seconds of grace: an interval of 900 s gives 1080
            ' s. The value is cached, so this instance never sees later interval changes.
            m_ExpireSeconds = m_AlvaroDiDevice.GetSendIntervalInSec() + 180
        End If
        Return m_ExpireSeconds
    End Function
End Class
