''' <summary>
''' Samples five system and process metrics and writes them as one INFO log line every ten minutes.
''' The constructor starts the counters and wires the timer to ReportMetrics, so nothing is logged
''' until StartReporting is called; StopReporting halts the timer.
''' </summary>
Public NotInheritable Class MetricsReporter

    Private mMetrics As New SystemMetrics
    Private mTimer As Timers.Timer
    Public Sub New()
        mMetrics.StartCounters()
        mTimer = New Timers.Timer()
        With mTimer
            ' AutoReset keeps the timer firing every interval instead of only once.
            .AutoReset = True
            .Interval = 10 * 60 * 1000 ' 점검 주기 10분
        End With
        AddHandler mTimer.Elapsed, AddressOf ReportMetrics

    End Sub
    Public Sub StartReporting()
        mTimer.Start()
    End Sub
    Public Sub StopReporting()
        mTimer.Stop()
    End Sub
    Public Sub ReportMetrics()

        Dim ch1Load As Single = LimitFloatToDigit2(mMetrics.GetCpuUsage())
        Dim ch2Load As Single = LimitFloatToDigit2(mMetrics.GetMemoryUsage())
        Dim ch3Load As Single = LimitFloatToDigit2(mMetrics.GetCpuIdlePercent())
        Dim ch4Load As Single = LimitFloatToDigit2(mMetrics.GetProcessCpuPercent())
        Dim ch5Load As Single = LimitFloatToDigit2(mMetrics.GetPrivateMemoryMb())
        ' Only CH5 gets "F2", so 3.5 prints as "3.50", while the other channels print as "3.5".
        Dim logString As String = String.Format("CH1 : {0},  CH2 : {1},  CH3 : {2},  CH4 : {3},  CH5 : {4}", ch1Load, ch2Load, ch3Load, ch4Load, ch5Load.ToString("F2"))
        WriteLog(LogLevel.INFO, logString)
        Return

    End Sub
    Private Function LimitFloatToDigit2(value As Single) As Single
        ' Ties round away from zero rather than to the even digit.
        Return Math.Round(value, 2, MidpointRounding.AwayFromZero) ' 소수점 2번째 값까지
    End Function

    Private Sub WriteLog(level As LogLevel, message As String)
        LogService.Write(New LogEntry(level, message))
    End Sub

End Class
