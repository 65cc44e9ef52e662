''' <summary>
''' Main window: starts logging, the log grid and the collection, and hands the buttons and menus
''' to the classes that do the work.
''' </summary>
Public Class MainForm

    Private mLogService As LogService
    Private mLogGrid As MessageLogGrid
    Private mController As CollectionController
    Private mPresenter As MainFormPresenter
    Private mTray As TrayIconController
    Private mStartupStore As StartupSettingsAdapter
    Private mStartup As StartupSettings

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A second instance closes before anything is built, so mController stays Nothing and both
        ' closing handlers return at once.
        If Not SingleInstanceGuard.IsSingleInstance() Then
            Close()
            Return
        End If

        ' log4net reads its configuration here, before LogService is created and the first entry
        ' is written.
        log4net.Config.XmlConfigurator.Configure()
        mLogService = New LogService()
        ' The keep period is passed as the text "30", not as a number.
        mLogService.Initialize(LogKeepDays)
        mLogService.SetLogDirectory(IO.Path.Combine(Application.StartupPath, LogFolderName))
        mLogService.StartCleanup()
        mLogGrid = New MessageLogGrid(LogGridView)
        ' LogService.Log is shared, so this subscription outlives the form unless it is removed;
        ' MainForm_FormClosed removes it.
        AddHandler LogService.Log, AddressOf mLogGrid.AddMessage

        mPresenter = New MainFormPresenter(Me, StateLabel, StartButton, StopButton, NewMenuItem, OpenMenuItem)
        ' The UI is reset before the controller exists, so the first StateChanged it gets comes
        ' from a real change.
        mPresenter.ResetUi()
        mController = New CollectionController()
        AddHandler mController.StateChanged, AddressOf mPresenter.OnStateChanged
        ' Controller log entries go to the same LogService, so they reach both the log output and
        ' the grid handler attached above.
        AddHandler mController.Logged, Sub(ByRef entry As LogEntry) LogService.Write(entry)

        mTray = New TrayIconController(Me, components)
        ClockLabel.StartTenthSecondClock(ClockTextLabel)
        ' The lambda ignores the returned validity; it only refreshes the label when the licence
        ' state changes.
        AddHandler LicenseGuard.StateChanged, Sub() ShowLicenseState()
        If Not ShowLicenseState() Then
            AskLicense()
        End If

        ' The registry holds the settings file to load and whether to start collecting at once.
        mStartupStore = New StartupSettingsAdapter(New RegistrySettingsStore())
        mStartup = mStartupStore.LoadSettings()
        ' The path is set before SaveStartupPath is attached, so setting the loaded path cannot
        ' write it straight back to the registry.
        DocumentManager.SetCurrentPath(mStartup.GetSettingsPath())
        AddHandler DocumentManager.StateChanged, AddressOf SaveStartupPath
        If mStartup.GetAutoStart() Then
            ' Auto start waits AutoStartDelaySeconds, 30 seconds, before collection begins.
            mController.StartWithDelay(AutoStartDelaySeconds)
        End If
    End Sub

    Private Sub SaveStartupPath(ByVal isPathChanged As Boolean)
        If isPathChanged Then
            ' Only the path is new; auto start and the initial ID are copied from the settings
            ' loaded at start-up, and mStartup itself is not replaced.
            mStartupStore.SaveSettings(New StartupSettings(mStartup.GetAutoStart(), DocumentManager.GetCurrentPath(), mStartup.GetInitialId()))
        End If
    End Sub

    ''' <summary>
    ''' Without a licence the user may go on unlicensed (Yes), quit (No) or look for the dongle
    ''' again (Retry).
    ''' </summary>
    Private Sub AskLicense()
        Dim dialog As New ChoiceDialog()
        dialog.SetPromptState(CloseAction.DEVICE_UNKNOWN_ERROR, LicenseLabel.Text)
        AddHandler dialog.OnFormClosed, AddressOf OnLicenseChoice
        ' The dialog is modeless, so the answer arrives later through OnLicenseChoice and Load
        ' carries on meanwhile.
        dialog.Show(Me)
    End Sub

    Private Sub OnLicenseChoice(ByVal errCode As CloseAction, ByVal userChoice As PromptChoice)
        Select Case userChoice
            Case PromptChoice.No
                ' Close is queued with BeginInvoke, so the main form closes after the dialog's
                ' close handling has returned.
                BeginInvoke(New MethodInvoker(AddressOf Close))
            Case PromptChoice.RETRY
                If Not ShowLicenseState() Then
                    ' Retry repeats until a licence is found or the user picks another button; YES
                    ' matches no case and the program runs on unlicensed.
                    BeginInvoke(New MethodInvoker(AddressOf AskLicense))
                End If
        End Select
    End Sub

    Private Function ShowLicenseState() As Boolean
        Dim message As String = String.Empty
        Dim isValid As Boolean = LicenseGuard.GetExpiryMessage(message)
        ' The method also runs from LicenseGuard.StateChanged, which may come on another thread,
        ' so the label is set through BeginInvoke there.
        If LicenseLabel.InvokeRequired Then
            LicenseLabel.BeginInvoke(Sub() LicenseLabel.Text = message)
        Else
            LicenseLabel.Text = message
        End If
        ' The label shows the message whether the licence is valid or not; only the return value
        ' tells the two apart.
        Return isValid
    End Function

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        mController.Start()
    End Sub

    Private Sub StopButton_Click(sender As Object, e As EventArgs) Handles StopButton.Click
        mController.Stop()
    End Sub

    Private Sub NewMenuItem_Click(sender As Object, e As EventArgs) Handles NewMenuItem.Click
        DocumentManager.ResetDocument()
    End Sub

    Private Sub OpenMenuItem_Click(sender As Object, e As EventArgs) Handles OpenMenuItem.Click
        Dim message As String = String.Empty
        If Not DocumentManager.TryOpenFile(message, False) Then
            MessageBox.Show(Me, message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub SaveMenuItem_Click(sender As Object, e As EventArgs) Handles SaveMenuItem.Click, SaveAsMenuItem.Click
        Dim message As String = String.Empty
        ' One handler serves both items: True selects plain Save, and False, from SaveAsMenuItem,
        ' selects Save As.
        If Not DocumentManager.TrySave(message, sender Is SaveMenuItem, False) Then
            MessageBox.Show(Me, message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' While collection runs or waits to start, the gateway settings are shown read-only.
    ''' </summary>
    Private Sub GatewayMenuItem_Click(sender As Object, e As EventArgs) Handles GatewayMenuItem.Click
        Using editor As New ModbusGroupsForm()
            Dim state As RunState = mController.GetState()
            ' Any state other than Stop and NotInitialized makes the editor read-only, the error
            ' and warning states included.
            editor.SetReadOnly(state <> RunState.Stop AndAlso state <> RunState.NotInitialized)
            editor.ShowDialog(Me)
        End Using
    End Sub

    Private Sub OpenLogFolderMenuItem_Click(sender As Object, e As EventArgs) Handles OpenLogFolderMenuItem.Click
        mLogGrid.OpenLogFolder()
    End Sub

    ''' <summary>
    ''' Closing while collection runs or waits to start asks first: OK closes, Cancel keeps the
    ''' window.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If mController Is Nothing OrElse mController.GetState() = RunState.Stop OrElse mController.GetState() = RunState.NotInitialized Then
            Return
        End If
        Using dialog As New MessageDialog("Collection is running. Stop it and close?")
            ' ShowDialog is modal, so e.Cancel is set before this handler returns and the form
            ' decides.
            AddHandler dialog.DialogClosed, Sub(isCancelled) e.Cancel = isCancelled
            dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Resize can fire before Load creates mTray, hence the Nothing check.
        If WindowState = FormWindowState.Minimized AndAlso mTray IsNot Nothing Then
            mTray.MinimizeToTray()
        End If
    End Sub

    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Nothing here means Load stopped at the single-instance check and nothing else was
        ' started.
        If mController Is Nothing Then
            Return
        End If
        RemoveHandler LogService.Log, AddressOf mLogGrid.AddMessage
        mController.Stop()
        mLogService.StopCleanup()
        ' Stops the clock that Load started with StartTenthSecondClock.
        ClockLabel.StopClock()
    End Sub

    Private Const LogKeepDays As String = "30"
    Private Const LogFolderName As String = "Log"
    Private Const AutoStartDelaySeconds As Integer = 30

End Class
