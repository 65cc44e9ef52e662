''' <summary>
''' ラベルに現在時刻を表示する
''' </summary>
Public NotInheritable Class ClockLabel

    ''' <summary>
    ''' sLabel, sTimer and sMode are shared, so only one clock runs at a time in the whole program;
    ''' a start call while sTimer is set is ignored, even for another label or mode.
    ''' </summary>
    Private Shared sLabel As Label
    Private Shared sTimer As Timers.Timer
    Private Shared sMode As ClockMode

    Private Enum ClockMode
        Millisecond = 0
        TenthSecond = 1
    End Enum

    Private Delegate Sub UpdateLabelHandler()

    Public Sub New()

    End Sub

    Public Shared Sub StartMillisecondClock(ByRef aLabel As Label)
        StartClock(aLabel, ClockMode.Millisecond)

    End Sub

    Public Shared Sub StartTenthSecondClock(ByRef aLabel As Label)
        StartClock(aLabel, ClockMode.TenthSecond)

    End Sub

    Private Shared Sub StartClock(ByRef aLabel As Label, aMode As ClockMode)
        If Not IsNothing(sTimer) Then
            Return

        End If

        sLabel = aLabel
        ' sMode must be set before GetInterval and the first UpdateLabel call, since both read it.
        sMode = aMode
        sTimer = New Timers.Timer()
        AddHandler sTimer.Elapsed, AddressOf UpdateLabel

        With sTimer
            .Interval = GetInterval()
            .AutoReset = True
        End With

        ' The label is filled at once instead of waiting for the first Elapsed, which comes one
        ' interval later (10 ms or 100 ms).
        UpdateLabel()
        sTimer.Start()

    End Sub

    Private Shared Function GetInterval() As Integer
        Select Case sMode
            Case ClockMode.Millisecond
                Return 10

            Case ClockMode.TenthSecond
                Return 100

            Case Else
                Return 100

        End Select

    End Function

    Private Shared Function GetClockText() As String
        Select Case sMode
            Case ClockMode.Millisecond
                Return Now.ToString() & StringResolver.GetString(-1407428981) & Format(Now.Millisecond, StringResolver.GetString(-1407428989))

            Case ClockMode.TenthSecond
                Return Now.ToString()

            Case Else
                Return Now.ToString()

        End Select

    End Function

    Private Shared Sub UpdateLabel()
        ' Elapsed fires on a thread-pool thread, so the update is marshalled to the label's UI
        ' thread; Invoke waits until the text is set.
        If sLabel.InvokeRequired Then
            sLabel.Invoke(New UpdateLabelHandler(AddressOf UpdateLabel))

        Else
            sLabel.Text = GetClockText()

        End If

    End Sub

    Public Shared Sub StopClock()
        ' sTimer is set back to Nothing, so a later StartClock call starts a new clock.
        sTimer.Stop()
        sTimer.Close()
        sTimer.Dispose()
        sTimer = Nothing

    End Sub

End Class
