Public Class DeviceClient
  Private _deviceName As String
  Private _deviceId As String
  Private _sigfoxDevice As DeviceRecord
  Private _sigfoxServiceController As ConnectionState
  Private _sigfoxDataSent As ResultCallback
  Public Event MessageReceived As MessageHandler

  Public Delegate Sub MessageHandler(ByRef p0 As LogEntry)

  Public Sub New(deviceName As String, deviceId As String, sigfoxDevice As DeviceRecord)
    _deviceName = String.Empty
    _deviceId = String.Empty
    _deviceName = deviceName
    _deviceId = deviceId
    _sigfoxDevice = sigfoxDevice

    ' The send queue returns its result as Object, and this callback casts it back to HttpExchange
    ' for parsing.
    _sigfoxDataSent = New ResultCallback(
      Sub(result As Object)
        ProcessRequest(DirectCast(result, HttpExchange))
      End Sub)
  End Sub

  Public Function TryConnect() As Boolean
    ' This is the only place that passes _sigfoxServiceController, and ProcessRequest relies on
    ' it, so call this before RequestData.
    Return DeviceFactory.TryGetDeviceHandler(_sigfoxDevice, _sigfoxServiceController)
  End Function

  Public Sub RequestData()
    Dim requestMessage As System.Net.Http.HttpRequestMessage
    requestMessage = RequestFactory.CreateRequest(_deviceName, _deviceId, _sigfoxDevice)

    Dim exchange As _
      New HttpExchange(requestMessage, _sigfoxDataSent)

    Dim sendQueue As HttpSendQueue
    sendQueue = HttpSendQueue.GetInstance()
    sendQueue.Enqueue(exchange)
  End Sub

  ''' <summary>
  ''' Async Sub, so no caller awaits it or sees its exceptions.
  ''' </summary>
  Private Async Sub ProcessRequest(request As HttpExchange)
    Await _sigfoxServiceController.ValidateRequestAsync(request)

    Dim message As New EntryList()
    _sigfoxServiceController.ValidateRecord(message)

    ' If the sessions are stopped or the lookup fails, no result entry is raised.
    If Not DeviceSessions.Dispatch(message) Then
      Return
    End If

    Dim response As LogEntry
    response = _sigfoxServiceController.BuildStatusMessage()
    OnMessage(response)

  End Sub

  Private Sub OnMessage(level As LogLevel, text As String)
    Dim messageText As String
    ' Both overloads use the same format, so every message carries the device id.
    messageText = String.Format(StringResolver.GetString(-1407429315), _sigfoxDevice.DeviceId, text)

    RaiseEvent MessageReceived(New LogEntry(level, messageText))
  End Sub

  Private Sub OnMessage(entry As LogEntry)
    entry.SetText(String.Format(StringResolver.GetString(-1407429315), _sigfoxDevice.DeviceId, entry.GetText()))
    RaiseEvent MessageReceived(entry)
  End Sub

  Public Sub Reset()
  End Sub

End Class
