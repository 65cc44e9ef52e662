''' <summary>
''' Shared logger: the log file and the entry buffer are static and shared by all callers, while
''' each instance owns the timer that runs the daily cleanup of old logs.
''' </summary>
Public NotInheritable Class LogService

    Private Shared mLogFile As LogFileManager
    Private Shared mLogBuffer As LogBuffer

    ''' <summary>
    ''' Ticks every 1000 ms; CheckDayChanged does real work only when the day of month has changed.
    ''' </summary>
    Private WithEvents mDayCheckTimer As System.Timers.Timer

    Private mLastDay As Integer

#Region "Event"

    'イベント ログが出力されたら発行する
    Public Shared Event Log As LogEntryHandler
    Public Delegate Sub LogEntryHandler(ByVal entry As LogEntry)

#End Region

    Sub New()
        mLogFile = Nothing
        mLogBuffer = New LogBuffer()
        mDayCheckTimer = New System.Timers.Timer()
        mDayCheckTimer.AutoReset = True
        mDayCheckTimer.Interval = 1000.0
    End Sub

    Public Sub StartCleanup()

        ' Zero is never a day of month, so the first check after StartCleanup always runs the
        ' cleanup.
        mLastDay = 0

        ' Runs the check once right away instead of waiting for the first tick.
        CheckDayChanged()

        mDayCheckTimer.Start()
    End Sub

    Public Sub StopCleanup()

        mDayCheckTimer.Stop()

    End Sub

    Private Sub CheckDayChanged() Handles mDayCheckTimer.Elapsed

        Dim nowDay = DateTime.Now.Day

        '日付が変わったら確認する
        If (nowDay <> mLastDay) Then

            mLastDay = nowDay
            DeleteOldLogs()

        End If

    End Sub

    '----------------------------------------------------------------------------------------
    '
    '   初期化
    '
    '----------------------------------------------------------------------------------------
    Public Function Initialize(ByVal setting As String) As Boolean
        ' Integer.Parse throws on a non-numeric setting; nothing here catches it.
        Dim value As Integer = Integer.Parse(setting)
        mLogFile = New LogFileManager(value)
        Return mLogFile.TryInitializeLogger()
    End Function

    Public Function SetLogDirectory(ByVal directory As String) As Boolean
        Return mLogFile.TrySetDirectory(directory)
    End Function

    Public Shared Function Write(ByVal level As String, ByVal message As String) As Boolean
        Dim entry As New LogEntry(level, message)
        Return Write(entry)
    End Function

    ''' <summary>
    ''' mLogFile is Nothing until Initialize runs; until then entries reach only the buffer and the
    ''' listeners.
    ''' </summary>
    Public Shared Function Write(ByRef entry As LogEntry) As Boolean
        mLogFile?.TryLog(entry)
        SyncLock mLogBuffer
            mLogBuffer.Add(entry)
        End SyncLock
        RaiseEvent Log(entry)
        ' Always True, whatever TryLog returned; buffer and event get the entry either way.
        Return True
    End Function

    '----------------------------------------------------------------------------------------
    '
    '   古いログの削除
    '   返り値：True(成功) / False(エラー)
    '
    '----------------------------------------------------------------------------------------
    Public Function DeleteOldLogs() As Boolean

        ' The timer or StartCleanup can reach here before Initialize has created the log file
        ' manager.
        If IsNothing(mLogFile) Then
            WriteLog(LogLevel.ERROR, StringResolver.GetString(-1407433564))
            Return False
        End If

        If Not mLogFile.TryDeleteOldLogs() Then
            WriteLog(LogLevel.ERROR, StringResolver.GetString(-1407433477))
            Return False
        End If

        WriteLog(LogLevel.INFO, StringResolver.GetString(-1407433670))
        Return True

    End Function

    Private Sub WriteLog(ByVal level As LogLevel, ByVal message As String)
        Dim text As String = StringResolver.GetString(-1407433699) & message
        Dim entry As New LogEntry(level.ToString(), text)
        Write(entry)
    End Sub

    Public Shared Function GetLogs() As List(Of LogEntry)
        Return mLogBuffer.GetEntries()
    End Function

    Public Shared Function GetLogDirectory() As String
        Return mLogFile.GetLogDirectory()
    End Function

End Class
