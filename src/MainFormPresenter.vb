''' <summary>
''' Keeps the main window in step with the collection run state. ResetUi sets the title from a
''' setting, which stays empty if the key is missing. It clears the label and enables only Start.
''' OnStateChanged first moves itself onto the form's thread with a synchronous Invoke. It then
''' picks a label colour and button and menu enabling per state. Running disables Start, New and
''' Open and enables Stop, and Stop reverses this. WaitStartup leaves both buttons enabled while
''' disabling the menus. FATAL, Error and WARNING change only the label.
''' </summary>
Public NotInheritable Class MainFormPresenter

    Private mStatusLabel As StatusLabel
    Private mStartButton As Button
    Private mStopButton As Button
    Private mNewMenuItem As ToolStripMenuItem
    Private mOpenMenuItem As ToolStripMenuItem
    Private mForm As Form

    Public Sub New(ByRef form As Form, ByRef label As Label, ByRef startButton As Button, ByRef stopButton As Button, ByRef newMenuItem As ToolStripMenuItem, ByRef openMenuItem As ToolStripMenuItem)
        mForm = form
        mStatusLabel = New StatusLabel(label)
        mStartButton = startButton
        mStopButton = stopButton
        mNewMenuItem = newMenuItem
        mOpenMenuItem = openMenuItem
    End Sub

    '----------------------------------------------------------------------------------------
    '	画面の初期化
    '----------------------------------------------------------------------------------------
    Public Sub ResetUi()
        Dim title As String = String.Empty
        AppSettings.TryGetValue(StringResolver.GetString(-1407429003), title)
        mForm.Text = title
        mStatusLabel.ShowGray(String.Empty)
        mStartButton.Enabled = True
        mStopButton.Enabled = False
    End Sub

    '----------------------------------------------------------------------------------------
    '	状態に合わせて表示を切り替える
    '----------------------------------------------------------------------------------------
    Public Sub OnStateChanged(ByVal state As RunState)
        If mForm.InvokeRequired Then
            mForm.Invoke(New StateChangeHandler(AddressOf OnStateChanged), New Object() {state})
        Else
            Select Case state
                Case RunState.Running
                    mStatusLabel.ShowGreen(StringResolver.GetString(-1407418589))
                    mStartButton.Enabled = False
                    mStopButton.Enabled = True
                    mNewMenuItem.Enabled = False
                    mOpenMenuItem.Enabled = False
                Case RunState.Stop
                    mStatusLabel.ShowGray(StringResolver.GetString(-1407418570))
                    mStartButton.Enabled = True
                    mStopButton.Enabled = False
                    mNewMenuItem.Enabled = True
                    mOpenMenuItem.Enabled = True
                Case RunState.WaitStartup
                    mStatusLabel.ShowGray(StringResolver.GetString(-1407418615))
                    mStartButton.Enabled = True
                    mStopButton.Enabled = True
                    mNewMenuItem.Enabled = False
                    mOpenMenuItem.Enabled = False
                Case RunState.FATAL
                    mStatusLabel.ShowRed(StringResolver.GetString(-1407418598))
                Case RunState.Error
                    mStatusLabel.ShowOrange(StringResolver.GetString(-1407418514))
                Case RunState.WARNING
                    mStatusLabel.ShowGold(StringResolver.GetString(-1407418526))
            End Select
        End If
    End Sub

    Private Delegate Sub StateChangeHandler(ByVal state As RunState)

End Class
