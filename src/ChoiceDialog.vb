''' <summary>
''' A three-button prompt form. Callers store the close code and message with SetPromptState before
''' the form loads, because the Load handler copies the stored message into the label. Each button
''' raises OnFormClosed with the stored code and the choice YES, No or RETRY, then closes the form.
''' </summary>
Public NotInheritable Class ChoiceDialog
    Public Delegate Sub ChoiceCallback(ByVal errCode As CloseAction, ByVal userChoice As PromptChoice)

    Public Event OnFormClosed As ChoiceCallback
    ''' <summary>
    ''' This default code is reported if SetPromptState is never called.
    ''' </summary>
    Private mErrCode As CloseAction = CloseAction.DEVICE_UNKNOWN_ERROR
    Private mMessage As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetPromptState(ByVal errCode As CloseAction, ByVal errMsg As String)
        mErrCode = errCode
        mMessage = errMsg
    End Sub

    ''' <summary>
    ''' Text set here before the form loads is replaced by the stored message in the Load handler.
    ''' </summary>
    Public Sub SetMessage(ByVal lblMsg As String)
        MessageLabel.Text = lblMsg
    End Sub

    Private Sub ChoiceDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MessageLabel.Text = mMessage
        Me.ActiveControl = LeftButton
    End Sub

    Private Sub LeftButton_Click(sender As Object, e As EventArgs) Handles LeftButton.Click
        CloseForm(PromptChoice.YES)
    End Sub

    Private Sub CenterButton_Click(sender As Object, e As EventArgs) Handles CenterButton.Click
        CloseForm(PromptChoice.No)
    End Sub

    Private Sub RightButton_Click(sender As Object, e As EventArgs) Handles RightButton.Click
        CloseForm(PromptChoice.RETRY)
    End Sub

    Private Sub CloseForm(ByVal userChoice As PromptChoice)
        ' The event is raised before Close, so handlers run while the form is still open.
        RaiseEvent OnFormClosed(mErrCode, userChoice)
        Me.Close()
    End Sub

End Class
