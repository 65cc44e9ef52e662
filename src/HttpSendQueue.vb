' Sends queued HTTP exchanges one at a time through a single shared client, driven by a timer that
' fires every second. Callers start the timer and enqueue exchanges while it runs. Each tick, or
' each call to FlushQueue, dequeues at most one exchange and marks it as completed, timed out or
' failed. Stopping discards everything still queued.
Imports System.Collections.Concurrent
Imports System.Net.Http

Public NotInheritable Class HttpSendQueue

    Private _client As HttpClient
    Private _queue As ConcurrentQueue(Of HttpExchange)
    Private _timer As System.Timers.Timer
    Private Shared _instance As New HttpSendQueue()

    Private Sub New()
        _client = New HttpClient()
        ' With this 8-second limit, a request that runs too long surfaces as TaskCanceledException
        ' and is reported through Timeout.
        _client.Timeout = TimeSpan.FromSeconds(8)
        _queue = New ConcurrentQueue(Of HttpExchange)()
        _timer = New System.Timers.Timer()
        AddHandler _timer.Elapsed, Sub(sender, e) SendNext()
        With _timer
            .AutoReset = True
            .Enabled = False
            .Interval = 1000
        End With
    End Sub

    Public Shared Function GetInstance() As HttpSendQueue
        Return _instance
    End Function

    Public Sub StartSending()
        _timer.Start()
    End Sub

    Public Sub StopSending()
        _timer.Stop()
        _queue = New ConcurrentQueue(Of HttpExchange)()
    End Sub

    Public Sub FlushQueue()
        SendNext()
    End Sub

    Public Sub Enqueue(ByVal message As HttpExchange)
        ' Exchanges enqueued before StartSending or after StopSending are dropped without notice.
        If Not _timer.Enabled Then
            Return
        End If

        _queue.Enqueue(message)
    End Sub

    ''' <summary>
    ''' An Async Sub, so the timer handler can fire it without awaiting. Every exception is caught
    ''' here, so none leaves the method.
    ''' </summary>
    Private Async Sub SendNext()
        Dim message As HttpExchange = Nothing
        If Not TryTakeNext(message) Then
            Return
        End If

        Try
            message.Start()
            message.Complete(Await _client.SendAsync(message.GetRequest()))
        Catch ex As InvalidOperationException
            message.Fail()
        Catch ex As HttpRequestException
            message.Fail()
        Catch ex As TaskCanceledException
            message.Timeout()
        Catch ex As Exception
            message.Fail()
        End Try
    End Sub

    Private Function TryTakeNext(ByRef message As HttpExchange) As Boolean
        If _queue.Count = 0 Then
            Return False
        End If

        Try
            _queue.TryDequeue(message)
            If IsNothing(message) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Class
