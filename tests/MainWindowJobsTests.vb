Imports Microsoft.Win32

''' <summary>
''' Covers the startup settings kept in the registry, the daily log file, the log grid's detail
''' window, the tray icon, the error log and the close reports of the dialogs.
''' </summary>
Public Class MainWindowJobsTests

    ''' <summary>
    ''' Exposes the protected OnCellDoubleClick, so a test can raise CellDoubleClick for column 0 of
    ''' a chosen row as a user's double-click would.
    ''' </summary>
    Private Class ClickableGrid
        Inherits DataGridView
        Public Sub DoubleClickRow(ByVal row As Integer)
            OnCellDoubleClick(New DataGridViewCellEventArgs(0, row))
        End Sub
    End Class

    ''' <summary>
    ''' Searches nested containers as well; a missing name fails at index 0, and a control of the
    ''' wrong type fails in CType.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub StartupSettingsRoundTripThroughTheRegistryStoreOnlyWhileItsKeyExists()
        Const keyPath As String = "Software\SigfoxGw"
        Dim adapter As New StartupSettingsAdapter(New RegistrySettingsStore())
        ' Writes the values directly, so loading is checked against the registry layout itself;
        ' the value 1 reads as auto-start on.
        Using key = Registry.CurrentUser.CreateSubKey(keyPath)
            key.SetValue("isEnableAuto", 1)
            key.SetValue("currentParameterPath", "/tmp/groups.jcfg")
            key.SetValue("initialId", 5)
        End Using
        Try
            Dim loaded As StartupSettings = adapter.LoadSettings()
            Assert.True(loaded.GetAutoStart())
            Assert.Equal("/tmp/groups.jcfg", loaded.GetSettingsPath())
            Assert.Equal(5, loaded.GetInitialId())

            ' Saving succeeds while the key exists, and the next load sees the new values.
            Assert.True(adapter.SaveSettings(New StartupSettings(False, "/tmp/other.jcfg", 5)))
            Assert.False(adapter.LoadSettings().GetAutoStart())
            Assert.Equal("/tmp/other.jcfg", adapter.LoadSettings().GetSettingsPath())
        Finally
            ' Runs even when an assertion fails, and the steps below need the key to be gone.
            Registry.CurrentUser.DeleteSubKeyTree(keyPath)
        End Try

        ' Saving never creates the key, and a missing key reads as no auto-start and no file.
        Assert.False(adapter.SaveSettings(New StartupSettings(True, "/tmp/groups.jcfg", 5)))
        Assert.False(adapter.LoadSettings().GetAutoStart())
        Assert.Equal(String.Empty, adapter.LoadSettings().GetSettingsPath())
    End Sub

    <Fact>
    Public Sub LogServiceWritesEntriesToTheDailyFileInTheFolderItIsGiven()
        ' Loads the logging configuration from the program's own config file next to its assembly.
        log4net.Config.XmlConfigurator.Configure(New IO.FileInfo(GetType(MainForm).Assembly.Location & ".config"))
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "sgw-log-" & Guid.NewGuid().ToString("N"))
        Dim service As New LogService()
        service.Initialize("7")
        Assert.True(service.SetLogDirectory(folder))
        LogService.Write(LogLevel.NOTICE.ToString(), "written-to-file")
        service.SetLogDirectory(String.Empty)

        ' The search looks in the temp directory itself for .log names that start with the
        ' folder's name, and exactly one such file must exist.
        Dim files = IO.Directory.GetFiles(IO.Path.GetTempPath(), IO.Path.GetFileName(folder) & "*.log")
        Assert.Single(files)
        Dim text As String = IO.File.ReadAllText(files(0))
        IO.File.Delete(files(0))
        ' An entry is written as its level, a tab, and then its text.
        Assert.Contains("NOTICE" & vbTab & "written-to-file", text)
    End Sub

    <Fact>
    Public Sub DoubleClickOnALogRowShowsItInTheDetailWindow()
        Using form As New Form(), grid As New ClickableGrid()
            form.Controls.Add(grid)
            Dim logGrid As New MessageLogGrid(grid)
            logGrid.AddMessage(New LogEntry(LogLevel.ERROR, "first"))
            logGrid.AddMessage(New LogEntry(LogLevel.INFO, "second"))
            ' Newest entries go to the top, so row 1 holds the earlier ERROR entry, shown with a
            ' bisque background.
            Assert.Equal(Color.Bisque, grid.Rows(1).DefaultCellStyle.BackColor)

            grid.DoubleClickRow(1)
            ' Single fails unless exactly one detail window is open.
            Dim detail As LogForm = Application.OpenForms.OfType(Of LogForm)().Single()
            Try
                Assert.True(detail.Visible)
                Assert.Equal("first", Find(Of TextBox)(detail, "tbLog").Text)
                Assert.Equal("ERROR", Find(Of Label)(detail, "lblDate").Text)
            Finally
                ' The detail window is not owned by the Using block, so it is disposed here even
                ' when a check fails.
                detail.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TrayHidesTheWindowFromTheTaskbarUntilRestored()
        Using form As New MainForm(), container As New ComponentModel.Container()
            Dim tray As New TrayIconController(form, container)
            tray.MinimizeToTray()
            Assert.Equal(FormWindowState.Minimized, form.WindowState)
            Assert.False(form.ShowInTaskbar)
            tray.RestoreFromTray()
            Assert.Equal(FormWindowState.Normal, form.WindowState)
            Assert.True(form.ShowInTaskbar)
        End Using
    End Sub

    <Fact>
    Public Sub UnhandledErrorsAreWrittenToTheErrorLog()
        Dim path As String = String.Empty
        Dim problem As New InvalidOperationException("boom-probe")
        ' The call reports the path it wrote to, and that file must hold the formatted exception;
        ' Nothing is refused.
        Assert.True(ErrorLogger.TryLogException(problem, path))
        Dim text As String = IO.File.ReadAllText(path)
        IO.File.Delete(path)
        Assert.Contains(ErrorLogger.FormatException(problem), text)
        Assert.False(ErrorLogger.TryLogException(Nothing, path))
    End Sub

    <Fact>
    Public Sub DialogsReportTheButtonThatClosedThem()
        ' Because the value starts as YES, a RETRY result can only come from the handler.
        Dim choice As PromptChoice = PromptChoice.YES
        Using dialog As New ChoiceDialog()
            dialog.SetPromptState(CloseAction.DEVICE_UNKNOWN_ERROR, "question")
            AddHandler dialog.OnFormClosed, Sub(code, userChoice) choice = userChoice
            dialog.Show()
            ' The control names come from StringResolver rather than from literals.
            Assert.Equal("question", Find(Of Label)(dialog, StringResolver.GetString(-1407426713)).Text)
            Find(Of Button)(dialog, StringResolver.GetString(-1407426620)).PerformClick()
        End Using
        Assert.Equal(PromptChoice.RETRY, choice)

        ' Because the value starts as True, a False result shows that the handler ran.
        Dim isCancelled As Boolean = True
        Using dialog As New MessageDialog("close?")
            AddHandler dialog.DialogClosed, Sub(result) isCancelled = result
            dialog.Show()
            Find(Of Button)(dialog, StringResolver.GetString(-1407421881)).PerformClick()
        End Using
        Assert.False(isCancelled)
    End Sub

End Class
