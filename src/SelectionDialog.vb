Public NotInheritable Class SelectionDialog

    Dim mSettingSub As DeviceEditor
    Dim mDvcMaker As ReadRequest
    Dim mIsB3 As Boolean = False

    Public Event SelectionConfirmed As SelectionChosenHandler

    Public Sub New(pDvcMaker As ReadRequest)
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        mDvcMaker = pDvcMaker

        InitializeSubs()

    End Sub


#Region "Initialize"
    Private Sub InitializeSubs()

        'place in center
        Me.StartPosition = FormStartPosition.CenterParent

        mSettingSub = New DeviceEditor(Me, CategoryCombo, ItemCombo, ThirdValueBox, FourthValueBox, PreviewButton, MessageLabel, mDvcMaker)

    End Sub
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Call this before the dialog loads; Load reads the flag once for read-only mode and the
    ''' confirm button.
    ''' </summary>
    Public Sub SetConfirmLocked(pIsb3 As Boolean)
        mIsB3 = pIsb3
    End Sub

    Private Sub SelectionDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        mSettingSub.SetReadOnly(mIsB3)
        mSettingSub.Initialize()
        SetEnableNext(True)
    End Sub

    Private Sub SetEnableNext(pEnable As Boolean)

        Dim tEnable As Boolean = pEnable

        ' The lock overrides the requested state, so confirm stays disabled whatever is passed.
        If mIsB3 = True Then
            tEnable = False
        End If

        ConfirmButton.Enabled = tEnable

    End Sub

#End Region

#Region "Events"
    Private Sub ConfirmButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click

        Dim vClass As ReadRequest = Nothing
        Dim str As String = String.Empty

        ' On failure the dialog stays open and raises nothing; on success handlers run before
        ' Close.
        If mSettingSub.TryBuildConfig(vClass, str) = False Then
        Else
            RaiseEvent SelectionConfirmed(vClass)
            Me.Close()
        End If

    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

#End Region

    Public Delegate Sub SelectionChosenHandler(pDevice As ReadRequest)

End Class
