''' <summary>
''' Checks the main window and the objects behind it: the idle state of a newly shown window, a
''' presenter that sets the buttons, menu items and status colour from the run state, the log
''' service's event and buffer, and single-instance behaviour across two processes. The log event
''' and buffer are shared members, so the test detaches its handler in a Finally block, and a second
''' window must start its clock again after the first one closes.
''' </summary>
Public Class MainWindowTests

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub StartOpensTheWindowIdleWithLogGridAndLicenceState()
        Using form As New MainForm()
            form.Show()
            ' DoEvents lets the load and show handlers finish before the controls are read.
            Application.DoEvents()
            Assert.True(Find(Of Button)(form, "StartButton").Enabled)
            Assert.False(Find(Of Button)(form, "StopButton").Enabled)
            Assert.Equal(3, Find(Of DataGridView)(form, "LogGridView").Columns.Count)
            ' No dongle is attached, so the licence label shows the not-licensed message.
            Assert.Equal(StringResolver.GetString(-1407433135), Find(Of Label)(form, "LicenseLabel").Text)
            form.Close()
        End Using
        ' Closing stopped the clock; the next window starts it again.
        Using form As New MainForm()
            form.Show()
            Application.DoEvents()
            Assert.NotEmpty(Find(Of Label)(form, "ClockTextLabel").Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PresenterFollowsTheRunState()
        Using form As New Form(), label As New Label(), startButton As New Button(), stopButton As New Button()
            Dim first As New ToolStripMenuItem(), second As New ToolStripMenuItem()
            Dim presenter As New MainFormPresenter(form, label, startButton, stopButton, first, second)
            ' ResetUi puts the controls in their starting state before the first run state is
            ' applied.
            presenter.ResetUi()

            presenter.OnStateChanged(RunState.Running)
            Assert.False(startButton.Enabled)
            Assert.True(stopButton.Enabled)
            Assert.False(first.Enabled OrElse second.Enabled)
            Assert.Equal(Color.Chartreuse, label.BackColor)

            ' Waiting for a delayed start leaves both buttons usable.
            presenter.OnStateChanged(RunState.WaitStartup)
            Assert.True(startButton.Enabled AndAlso stopButton.Enabled)

            ' An error state changes only the label.
            presenter.OnStateChanged(RunState.Error)
            Assert.Equal(Color.Orange, label.BackColor)
            Assert.True(startButton.Enabled AndAlso stopButton.Enabled)

            presenter.OnStateChanged(RunState.Stop)
            Assert.True(startButton.Enabled AndAlso first.Enabled AndAlso second.Enabled)
            Assert.False(stopButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub LogServiceHandsEachEntryToItsListenersAndBuffer()
        Dim service As New LogService()
        Dim seen As New List(Of LogEntry)
        Dim handler As LogService.LogEntryHandler = Sub(entry) seen.Add(entry)
        AddHandler LogService.Log, handler
        Try
            ' Started before Initialize, the cleanup check reports its error instead of throwing.
            service.StartCleanup()
            ' Stopping at once leaves exactly one recorded entry, the error report.
            service.StopCleanup()
            Assert.Equal(LogLevel.ERROR, seen.Single().LogLevel)
            seen.Clear()
            Assert.True(service.Initialize("7"))
            LogService.Write(LogLevel.WARNING.ToString(), "probe")
        Finally
            RemoveHandler LogService.Log, handler
        End Try
        Assert.Single(seen)
        Assert.Equal(LogLevel.WARNING, seen(0).LogLevel)
        ' The listener and the buffer receive the same LogEntry instance.
        Assert.Same(seen(0), LogService.GetLogs().Last())
    End Sub

    ' Job: a second start of the program ends by itself, and the first one keeps running.
    <Fact>
    Public Sub SecondStartEndsWhileTheFirstRuns()
        ' Starts the program's own assembly as a separate process; the same start info is used for
        ' both instances.
        Dim start As New ProcessStartInfo("mono", """" & GetType(MainForm).Assembly.Location & """") With {.UseShellExecute = False}
        Using first As Process = Process.Start(start)
            Dim second As Process = Nothing
            Try
                ' The five-second pause gives the first instance time to start before the second
                ' is launched.
                Threading.Thread.Sleep(5000)
                second = Process.Start(start)
                ' The second process must exit by itself within 15 seconds.
                Assert.True(second.WaitForExit(15000))
                Assert.False(first.HasExited)
            Finally
                ' Both processes are killed even after a failed check, so neither outlives the
                ' test.
                If second IsNot Nothing AndAlso Not second.HasExited Then second.Kill()
                first.Kill()
            End Try
        End Using
    End Sub

End Class
