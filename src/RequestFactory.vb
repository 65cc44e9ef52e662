' Builds an HTTP GET request for one device's messages. The kind of request is picked from the
' MODEM_CONNECTION_TYPE app setting, read on first use and then cached in shared fields. Any value
' other than "OrangeNet" gives a Basic-authenticated request to the device cloud messages
' endpoint, and "OrangeNet" gives an unauthenticated request to an endpoint resolved at runtime.
Imports System.Net.Http.Headers
Imports System.Net.Http

Public NotInheritable Class RequestFactory

    Private Const GET_STATS_ALL = "https://api.devicecloud.sigfox.com/v2/devices/{0}/messages"

    Private Shared _isBypassConnection As Boolean = False
    Private Shared _updateAlready As Boolean = False

    Public Shared Function CreateRequest(ByVal token As String, ByVal secret As String, ByVal deviceInfo As DeviceRecord) As HttpRequestMessage
        ' The mode must be settled before the branch, because _isBypassConnection starts as False.
        UpdateCurrentMode()

        If _isBypassConnection Then
            Return CreateGetMsgText(token, secret, deviceInfo)
        End If
        Return CreateSucceedStatusRequest(deviceInfo)

    End Function

    Private Shared Sub UpdateCurrentMode()
        ' After one successful read, the mode stays fixed for the rest of the process.
        If _updateAlready Then
            Return
        End If

        Dim readStr As String = Nothing
        Dim result As Boolean = AppSettings.TryGetValue("MODEM_CONNECTION_TYPE", readStr)
        If Not result Then
            ' _updateAlready stays False here, so a missing setting is looked up again on every
            ' call, and the unauthenticated request is used meanwhile.
            Return
        End If
        If readStr = "OrangeNet" Then
            _isBypassConnection = False
        Else
            _isBypassConnection = True
        End If

        _updateAlready = True
    End Sub
    Private Shared Function CreateGetMsgText(ByVal token As String, ByVal secret As String, ByVal deviceInfo As DeviceRecord) As HttpRequestMessage

        Dim msg As New HttpRequestMessage()
        msg.Method = HttpMethod.Get

        msg.RequestUri = New Uri(String.Format(GET_STATS_ALL, deviceInfo.DeviceId))

        ' Token and secret are encoded as a pair for the Basic scheme, following the usual
        ' "token:secret" form.
        Dim basicValue As String = Base64Encoder.EncodePair(token, secret)
        msg.Headers.Authorization = New AuthenticationHeaderValue("Basic", basicValue)

        Return msg
    End Function

    Private Shared Function CreateSucceedStatusRequest(ByVal deviceInfo As DeviceRecord) As HttpRequestMessage

        Dim msg As New HttpRequestMessage()
        msg.Method = HttpMethod.Get

        ' The device id fills the {0} slot of the resolved URL format.
        msg.RequestUri = New Uri(String.Format(StringResolver.GetString(-1407421922), deviceInfo.DeviceId))

        Return msg
    End Function
End Class
