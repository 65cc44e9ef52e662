Public NotInheritable Class MetricsReporter

    Private ecoli As New SystemMetrics
    Private TMR As Timers.Timer
    Public Sub New()
        ecoli.StartCounters()
        TMR = New Timers.Timer()
        With TMR
            .AutoReset = True
            ' 600,000 ms, repeating until StopReporting.
            .Interval = 10 * 60 * 1000 ' 점검 주기 10분
        End With
        ' Elapsed fires on a thread-pool thread.
        AddHandler TMR.Elapsed, AddressOf ReportMetrics

    End Sub
    Public Sub StartReporting()
        TMR.Start()
    End Sub
    Public Sub StopReporting()
        TMR.Stop()
    End Sub
    Public Sub ReportMetrics()

        Dim ch1Load As Single = LimitFloatToDigit2(ecoli.GetCpuUsage())
        Dim ch2Load As Single = LimitFloatToDigit2(ecoli.GetMemoryUsage())
        Dim ch3Load As Single = LimitFloatToDigit2(ecoli.GetCpuIdlePercent())
        Dim ch4Load As Single = LimitFloatToDigit2(ecoli.GetProcessCpuPercent())
        Dim ch5Load As Single = LimitFloatToDigit2(ecoli.GetPrivateMemoryMb())
        ' Only CH5 uses "F2" and always shows two decimals; the others drop trailing zeros, e.g.
        ' 12.5 rather than 12.50.
        Dim logString As String = String.Format("CH1 : {0},  CH2 : {1},  CH3 : {2},  CH4 : {3},  CH5 : {4}", ch1Load, ch2Load, ch3Load, ch4Load, ch5Load.ToString("F2"))
        ECOLI_LogTx(LogLevel.INFO, logString)
        Return

    End Sub
    Private Function LimitFloatToDigit2(value As Single) As Single
        Dim result As Single
        ' A midpoint rounds away from zero: 2.125 gives 2.13, where banker's rounding gives 2.12.
        result = Math.Round(value, 2, MidpointRounding.AwayFromZero) ' 소수점 2번째 값까지
        Return result
    End Function

    Private Sub ECOLI_LogTx(eType As LogLevel, sMsg As String)
        Dim LogMsg As String = String.Format("{0}", sMsg)
        Dim eCOLILog = New LogEntry(eType, LogMsg)
        LogService.Write(eCOLILog)
    End Sub

End Class
