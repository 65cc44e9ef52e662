''' <summary>
''' Sends device data requests and turns their results into log messages. RequestData builds an HTTP
''' request from the stored login, password and record, then queues it with _onResult on the shared
''' HttpSendQueue instance. _onResult casts the result to HttpExchange and passes it to
''' ProcessRequest. ProcessRequest validates it through the handler that TryConnect set and
''' dispatches an entry list to DeviceSessions. Only if that succeeds does it raise MessageReceived
''' with a status entry that carries the device id.
''' </summary>
Public Class DeviceClient
  Private _login As String
  Private _password As String
  Private _record As DeviceRecord
  Private _handler As DeviceHandler
  Private _onResult As ResultCallback
  Public Event MessageReceived As MessageHandler

  Public Delegate Sub MessageHandler(ByRef p0 As LogEntry)

  Public Sub New(login As String, password As String, record As DeviceRecord)
    _login = String.Empty
    _password = String.Empty
    _login = login
    _password = password
    _record = record

    _onResult = New ResultCallback(
      Sub(result As Object)
        ProcessRequest(DirectCast(result, HttpExchange))
      End Sub)
  End Sub

  Public Function TryConnect() As Boolean
    ' This is the only place that sets _handler, and ProcessRequest relies on it, so call this
    ' before RequestData.
    Return DeviceFactory.TryGetDeviceHandler(_record, _handler)
  End Function

  Public Sub RequestData()
    Dim requestMessage As System.Net.Http.HttpRequestMessage
    requestMessage = RequestFactory.CreateRequest(_login, _password, _record)

    Dim exchange As _
      New HttpExchange(requestMessage, _onResult)

    Dim sendQueue As HttpSendQueue
    sendQueue = HttpSendQueue.GetInstance()
    sendQueue.Enqueue(exchange)
  End Sub

  Private Async Sub ProcessRequest(request As HttpExchange)
    Await _handler.ValidateRequestAsync(request)

    Dim message As New EntryList()
    _handler.ValidateRecord(message)

    ' Dispatch returns False when the Modbus sessions are not running or the register write
    ' throws, and then no status message is raised.
    If Not DeviceSessions.Dispatch(message) Then
      Return
    End If

    Dim response As LogEntry
    response = _handler.BuildStatusMessage()
    OnMessage(response)

  End Sub

  Private Sub OnMessage(level As LogLevel, text As String)
    Dim messageText As String
    messageText = String.Format(StringResolver.GetString(-1407429315), _record.DeviceId, text)

    RaiseEvent MessageReceived(New LogEntry(level, messageText))
  End Sub

  Private Sub OnMessage(entry As LogEntry)
    ' The caller's entry is changed in place, getting the same device id formatting as the other
    ' overload.
    entry.SetText(String.Format(StringResolver.GetString(-1407429315), _record.DeviceId, entry.GetText()))
    RaiseEvent MessageReceived(entry)
  End Sub

  Public Sub Reset()
  End Sub

End Class
