''' <summary>
''' Lets the user edit a device selection through a DeviceEditor wired to the form's controls and
''' seeded with the constructor's selection. Call SetConfirmLocked before the form loads, because
''' Load passes the lock to the editor. Confirming raises SelectionConfirmed and closes the form
''' only when the editor builds a selection.
''' </summary>
Public NotInheritable Class SelectionDialog

    Dim mEditor As DeviceEditor
    Dim mSelection As DeviceSelection
    Dim mIsLocked As Boolean = False

    Public Event SelectionConfirmed As SelectionChosenHandler

    Public Sub New(pSelection As DeviceSelection)
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        mSelection = pSelection

        ' Must follow the assignment of mSelection, because the editor is created with it.
        InitializeSubs()

    End Sub


#Region "Initialize"
    Private Sub InitializeSubs()

        'place in center
        Me.StartPosition = FormStartPosition.CenterParent

        mEditor = New DeviceEditor(Me, CategoryCombo, ItemCombo, ThirdValueBox, FourthValueBox, PreviewButton, MessageLabel, mSelection)

    End Sub
#End Region

#Region "Public Functions"
    Public Sub SetConfirmLocked(pIsLocked As Boolean)
        mIsLocked = pIsLocked
    End Sub

    Private Sub SelectionDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        mEditor.SetReadOnly(mIsLocked)
        mEditor.Initialize()
        SetEnableNext(True)
    End Sub

    Private Sub SetEnableNext(pEnable As Boolean)

        Dim tEnable As Boolean = pEnable

        ' The lock overrides any request to enable, so a locked dialog can never be confirmed.
        If mIsLocked = True Then
            tEnable = False
        End If

        ConfirmButton.Enabled = tEnable

    End Sub

#End Region

#Region "Events"
    Private Sub ConfirmButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click

        Dim selection As DeviceSelection = Nothing
        Dim str As String = String.Empty

        ' When building fails, the form stays open and the text returned in str is not used.
        If mEditor.TryBuildConfig(selection, str) = False Then
        Else
            RaiseEvent SelectionConfirmed(selection)
            Me.Close()
        End If

    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

#End Region

    Public Delegate Sub SelectionChosenHandler(pDevice As DeviceSelection)

End Class
