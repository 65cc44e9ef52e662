' Wraps one HTTP request together with its outcome, its timing and its parsed payload. The sender
' calls Start and later one of Complete, Timeout or Fail. Each of these stops the stopwatch,
' records the outcome and only then invokes the callback with this object, so the callback sees
' the final state. GetResultStatus turns that state into a ConnectionStatus, and ReadPayloadAsync
' deserializes the response body from JSON into a MessageBuffer.
Imports System.Net
Imports System.Net.Http
Imports Newtonsoft.Json

Public NotInheritable Class HttpExchange
    Private m_HttpRequestMessage As HttpRequestMessage
    Private m_CallBackDelegate As ResultCallback
    Private m_HttpResponseMessage As HttpResponseMessage
    Private m_Payload As MessageBuffer
    Private m_stopwatch As Stopwatch
    Private m_IsResponseReceived As Boolean
    Private m_TimeOut As Boolean

    Public Sub New(ByRef a_HttpRequestMessage As HttpRequestMessage, ByRef a_CallBackDelegate As ResultCallback)
        m_HttpRequestMessage = a_HttpRequestMessage
        m_CallBackDelegate = a_CallBackDelegate
        m_stopwatch = New Stopwatch()
        m_IsResponseReceived = False
        m_TimeOut = False
    End Sub

    Public Sub Start()
        m_stopwatch.Start()
    End Sub

    Public Sub Complete(ByRef a_HttpResponseMessage As HttpResponseMessage)
        m_stopwatch.Stop()
        m_IsResponseReceived = True
        m_HttpResponseMessage = a_HttpResponseMessage
        m_CallBackDelegate.Invoke(Me)
    End Sub

    Public Sub Timeout()
        m_TimeOut = True
        m_stopwatch.Stop()
        m_CallBackDelegate.Invoke(Me)
    End Sub

    Public Sub Fail()
        m_stopwatch.Stop()
        m_CallBackDelegate.Invoke(Me)
    End Sub

    Public Function HasResponse() As Boolean
        Return m_IsResponseReceived
    End Function

    ''' <summary>
    ''' A timeout takes precedence over everything else. Fail records no response, which gives
    ''' NetworkError. A 200 gives OK, and any other HTTP code is cast numerically, so a 503 becomes
    ''' the ConnectionStatus whose value is 503.
    ''' </summary>
    Public Function GetResultStatus() As ConnectionStatus
        Dim result As ConnectionStatus
        If m_TimeOut Then
            Return ConnectionStatus.SelfRequestTimeout
        End If
        If Not m_IsResponseReceived Then
            Return ConnectionStatus.NetworkError
        End If
        If m_HttpResponseMessage.StatusCode = HttpStatusCode.OK Then
            result = ConnectionStatus.OK
        Else
            result = CType(m_HttpResponseMessage.StatusCode, ConnectionStatus)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Needs a response stored by Complete. Without one, or on a read or JSON error, the exception
    ''' is caught and the method returns False.
    ''' </summary>
    Public Async Function ReadPayloadAsync(ByVal a_bodyText As String) As Task(Of Boolean)
        Try
            Dim json As String = Await m_HttpResponseMessage.Content.ReadAsStringAsync()
            m_Payload = JsonConvert.DeserializeObject(Of MessageBuffer)(json)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function GetRequest() As HttpRequestMessage
        Return m_HttpRequestMessage
    End Function

    Public Function GetPayload() As MessageBuffer
        Return m_Payload
    End Function

    Public Function GetElapsedMilliseconds() As String
        Return m_stopwatch.ElapsedMilliseconds.ToString()
    End Function
End Class
