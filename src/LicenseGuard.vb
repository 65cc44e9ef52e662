''' <summary>
''' ライセンス確認クラス
''' </summary>
Public NotInheritable Class LicenseGuard

    ''' <summary>
    ''' One-shot timer, created on first use, that reloads the license data 5 seconds after each
    ''' validated state change; with AutoReset False it fires once per Start, so reloading repeats
    ''' only while the validator keeps reporting a validated change.
    ''' </summary>
    Private Shared sPollingTimer As Timers.Timer

    ''' <summary>
    ''' ライセンス情報の検証用オブジェクト
    ''' </summary>
    Private Shared WithEvents sValidator As ConfigValidator

    Private Shared ReadOnly sLicenseKeyId As Integer = -195102383

    Public Delegate Sub StateChangedHandler()

    Public Shared Event StateChanged As StateChangedHandler

    Private Sub New()

    End Sub

    ''' <summary>
    ''' 未生成の場合に検証用オブジェクトを生成してロードする
    ''' </summary>
    Private Shared Sub EnsureValidator()
        ' Every public entry point comes through here, so the first query loads the license data
        ' synchronously.
        If IsNothing(sValidator) Then
            sValidator = New ConfigValidator()
            LoadValidator()

        End If

    End Sub

    ''' <summary>
    ''' ライセンス情報をロードする
    ''' </summary>
    Private Shared Sub LoadValidator()
        Dim lIdList As New List(Of String)
        Dim lErrorMessage As String = String.Empty
        ' A failed read clears the validator instead of keeping the result of an earlier read.
        If DeviceReader.ReadStrings(sLicenseKeyId, lIdList, lErrorMessage) Then
            sValidator.Validate(lIdList)

        Else
            sValidator.Clear()

        End If

    End Sub

    ''' <summary>
    ''' 検証状態の更新イベントハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    Private Shared Sub OnValidatorStateChanged(sender As ConfigValidator) Handles sValidator.StateChanged
        If sender.IsValidated() Then
            IntervalUpdate()

        End If

        ' Subscribers are told of every change, valid or not; only a validated state schedules the
        ' next reload.
        RaiseEvent StateChanged()

    End Sub

    ''' <summary>
    ''' 定期ロード実行
    ''' </summary>
    Private Shared Sub IntervalUpdate()
        If IsNothing(sPollingTimer) Then
            sPollingTimer = New Timers.Timer
            sPollingTimer.Interval = 5000
            sPollingTimer.AutoReset = False
            AddHandler sPollingTimer.Elapsed, AddressOf OnPollingTimerIntervalEvent
        End If
        sPollingTimer.Start()

    End Sub

    ''' <summary>
    ''' 定期ロード実行イベントで実行する再処理
    ''' </summary>
    Private Shared Sub OnPollingTimerIntervalEvent()
        LoadValidator()
    End Sub

    ''' <summary>
    ''' ライセンスが有効な場合は True
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function IsLicenseValid() As Boolean
        EnsureValidator()

        Return sValidator.IsValidated()
    End Function

    ''' <summary>
    ''' 指定の台数を登録できる場合は True
    ''' </summary>
    ''' <param name="aDeviceCount"></param>
    ''' <param name="aErrorMessage"></param>
    ''' <returns></returns>
    Public Shared Function CanAddDevices(aDeviceCount As Integer, ByRef aErrorMessage As String) As Boolean
        EnsureValidator()

        Dim lMaxCount As Integer
        AppSettings.TryGetInt(StringResolver.GetString(-1407429062), lMaxCount)
        Dim lLicensedCount As Integer
        If aDeviceCount > lMaxCount Then
            aErrorMessage = String.Format(StringResolver.GetString(-1407433023), lMaxCount)
            Return False

        End If

        ' Without a valid license only the configured maximum limits the count; with one, the
        ' licensed count from the validator also applies.
        If Not IsLicenseValid() Then
            Return True

        End If

        lLicensedCount = sValidator.GetId()
        ' Example: a maximum of 10 and a licensed count of 5 with 7 devices passes the first check
        ' but fails here, and the message carries 5.
        If aDeviceCount > lLicensedCount Then
            aErrorMessage = String.Format(StringResolver.GetString(-1407433190), lLicensedCount)
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' ライセンスの状態を表すメッセージを返す
    ''' </summary>
    ''' <param name="aMessage"></param>
    ''' <returns></returns>
    Public Shared Function GetExpiryMessage(ByRef aMessage As String) As Boolean
        If Not IsLicenseValid() Then
            aMessage = StringResolver.GetString(-1407433135)
            Return False

        Else
            aMessage = String.Format(StringResolver.GetString(-1407433314), sValidator.GetId())
            Return True

        End If

    End Function

End Class
