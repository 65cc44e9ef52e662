''' <summary>
''' Drives data collection. Initialize loads settings through DocumentManager, validates them,
''' builds one DevicePollManager per device group and prepares DeviceSessions. It repeats this only
''' after DocumentManager reports a change. Start runs either directly or from StartWithDelay's
''' one-shot timer. It initializes, reads the reset timer's value, and starts the HTTP send queue,
''' the pollers, DeviceSessions and metrics. Stop winds these down in turn. A Start or Stop call
''' during the wait cancels the timer and raises Stop first. Every state change is broadcast through
''' StateChanged. All messages leave through Logged, including those the pollers send through
''' LogNotify. The reset timer's Elapsed event stops the run, and its Expired event stops it only
''' while Running.
''' </summary>
Public NotInheritable Class CollectionController

    Private mConfig As DeviceConfig
    Private mPollers As List(Of DevicePollManager)
    Private mState As RunState
    Private mInitialized As Boolean
    Private mConfigChanged As Boolean
    Private mStartupTimer As System.Timers.Timer
    Private mResetTimer As ResetTimer
    Private mMetrics As MetricsReporter

    Public Event StateChanged As StateChangedHandler
    Public Event Logged As LogHandler

    Public Delegate Sub StateChangedHandler(ByVal state As RunState)
    Public Delegate Sub LogHandler(ByRef entry As LogEntry)

    Public Sub New()
        mPollers = New List(Of DevicePollManager)()
        mState = RunState.NotInitialized
        mInitialized = False
        mResetTimer = New ResetTimer()
        AddHandler mResetTimer.Elapsed, AddressOf OnResetElapsed
        AddHandler mResetTimer.Expired, AddressOf OnResetExpired
        mMetrics = New MetricsReporter()
        AddHandler DocumentManager.StateChanged, AddressOf OnConfigChanged
    End Sub

    '----------------------------------------------------------------------------------------
    '	初期化（設定の読み込みとデバイスの準備）
    '----------------------------------------------------------------------------------------
    Public Function Initialize() As Boolean
        Dim message As String

        If mInitialized AndAlso Not mConfigChanged Then
            Return True
        End If

        If mInitialized AndAlso mConfigChanged Then
            DisposePollers()
        End If

        message = String.Empty
        If Not DocumentManager.TryReadSettings(message, mConfig) Then
            WriteLog(LogLevel.ERROR, message)
            Return False
        End If

        If Not mConfig.ValidateModbusList(message) Then
            WriteLog(LogLevel.WARNING, message)
        End If

        If Not mConfig.ValidateGroups(message) Then
            WriteLog(LogLevel.ERROR, message)
            Return False
        End If

        If Not CreatePollers() Then
            Return False
        End If

        If Not DeviceSessions.Initialize(mConfig.ModbusList) Then
            Return False
        End If

        SetState(RunState.Stop)
        mInitialized = True
        mConfigChanged = False
        Return True
    End Function

    Private Sub DisposePollers()
        For Each poller As DevicePollManager In mPollers
            poller.Dispose()
            RemoveHandler poller.LogNotify, AddressOf WriteLog
        Next
        mPollers.Clear()
    End Sub

    Private Sub SetState(ByVal state As RunState)
        mState = state
    End Sub

    Private Sub OnConfigChanged()
        mConfigChanged = True
    End Sub

    Private Sub ChangeState(ByVal state As RunState)
        Dim previous As RunState = mState
        mState = state
        RaiseEvent StateChanged(mState)

        Select Case mState
            Case RunState.Running
                WriteLog(LogLevel.INFO, StringResolver.GetString(-1407430154))
            Case RunState.Stop
                If previous = RunState.WaitStartup Then
                    WriteLog(LogLevel.INFO, StringResolver.GetString(-1407430201))
                Else
                    WriteLog(LogLevel.INFO, StringResolver.GetString(-1407430366))
                End If
        End Select
    End Sub

    Private Function CreatePollers() As Boolean
        Dim poller As DevicePollManager

        If IsNothing(mConfig) Then
            Return False
        End If

        ' Pollers whose Initialize fails are disposed and left out, and True is returned even if
        ' none were added; Start then fails when no poller starts.
        DisposePollers()
        For Each group As DeviceGroup In mConfig.GroupList
            poller = New DevicePollManager(group)
            AddHandler poller.LogNotify, AddressOf WriteLog
            If poller.Initialize() Then
                mPollers.Add(poller)
            Else
                poller.Dispose()
                RemoveHandler poller.LogNotify, AddressOf WriteLog
            End If
        Next

        Return True
    End Function

    '----------------------------------------------------------------------------------------
    '	指定秒数後に開始する
    '----------------------------------------------------------------------------------------
    Public Sub StartWithDelay(ByVal seconds As Integer)
        ChangeState(RunState.WaitStartup)
        WriteLog(LogLevel.INFO, String.Format(StringResolver.GetString(-1407430349), seconds))

        If seconds < 1 Then
            StartDelayed()
        Else
            mStartupTimer = New System.Timers.Timer()
            AddHandler mStartupTimer.Elapsed, AddressOf StartDelayed
            mStartupTimer.AutoReset = False
            mStartupTimer.Interval = seconds * 1000
            mStartupTimer.Start()
        End If
    End Sub

    Private Sub StartDelayed()
        If Not Start() Then
            If mState = RunState.WaitStartup Then
                ChangeState(RunState.Stop)
            End If
        End If
    End Sub

    Private Sub CancelStartupTimer()
        If IsNothing(mStartupTimer) OrElse Not mStartupTimer.Enabled Then
            Return
        End If
        mStartupTimer.Stop()
        ChangeState(RunState.Stop)
    End Sub

    '----------------------------------------------------------------------------------------
    '	開始
    '----------------------------------------------------------------------------------------
    Public Function Start() As Boolean
        CancelStartupTimer()

        Dim message As String
        Dim sendQueue As HttpSendQueue
        Dim startedCount As Integer

        If Not Initialize() Then
            Return False
        End If

        message = String.Empty
        If Not mResetTimer.TryReadValue(mConfig, message) Then
            WriteLog(LogLevel.ERROR, message)
            Return False
        End If

        sendQueue = HttpSendQueue.GetInstance()
        sendQueue.StartSending()

        startedCount = 0
        For Each poller As DevicePollManager In mPollers
            If poller.Start() Then
                startedCount += 1
            End If
        Next

        If startedCount = 0 Then
            [Stop]()
            Return False
        End If

        ' Running is raised before DeviceSessions.Start, so a failure there stops everything again,
        ' which raises Stop, and returns False.
        ChangeState(RunState.Running)

        If Not DeviceSessions.Start() Then
            [Stop]()
            Return False
        End If

        If mResetTimer.IsIdle() Then
            mResetTimer.StartTimer()
            WriteLog(LogLevel.NOTICE, String.Format(StringResolver.GetString(-1407430294), mResetTimer.GetTimeoutSeconds()))
        End If

        mMetrics.StartReporting()
        Return True
    End Function

    '----------------------------------------------------------------------------------------
    '	停止
    '----------------------------------------------------------------------------------------
    Public Function [Stop]() As Boolean
        CancelStartupTimer()

        Dim sendQueue As HttpSendQueue

        For Each poller As DevicePollManager In mPollers
            poller.Stop()
        Next

        ' On failure the send queue is stopped as well and a Running state ends, before False is
        ' returned; the pollers are already stopped.
        If Not DeviceSessions.Stop() Then
            HttpSendQueue.GetInstance().StopSending()
            If mState = RunState.Running Then ChangeState(RunState.Stop)
            Return False
        End If

        sendQueue = HttpSendQueue.GetInstance()
        sendQueue.StopSending()

        ChangeState(RunState.Stop)

        If mResetTimer.IsIdle() Then
            mResetTimer.StopTimer()
        End If

        mMetrics.StopReporting()
        Return True
    End Function

    Private Sub OnResetElapsed()
        WriteLog(LogLevel.INFO, StringResolver.GetString(-1407430315))
        [Stop]()
    End Sub

    Private Sub OnResetExpired()
        If mState = RunState.Running Then
            WriteLog(LogLevel.ERROR, StringResolver.GetString(-1407430518))
            [Stop]()
        End If
    End Sub

    Public Function GetState() As RunState
        Return mState
    End Function

    Private Sub WriteLog(ByRef entry As LogEntry)
        RaiseEvent Logged(entry)
    End Sub

    Private Sub WriteLog(ByVal level As LogLevel, ByVal message As String)
        Dim text As String = String.Format(StringResolver.GetString(-1407430413), StringResolver.GetString(-1407430459), message)
        RaiseEvent Logged(New LogEntry(level, text))
    End Sub

End Class
