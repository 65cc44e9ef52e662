' A configuration screen that edits one Modbus endpoint (IP address and port text boxes) and an
' ordered list of device groups shown in a grid, then saves them together. On Load, the settings
' are read into _config, the grid columns are built, the first Modbus entry and every group are
' displayed, and the buttons are enabled or disabled. Add, delete, move and edit actions all
' change _config first and then rebuild the grid from it. Each rebuild also re-runs the license
' check, which decides whether Save is enabled. _isReadOnly must be set through SetReadOnly before
' Load, because the button states, the license check and every group dialog read it.
Partial Public NotInheritable Class ModbusGroupsForm

#Region "フィールド変数定義"
    ''' <summary>
    ''' 設定情報オブジェクトのフィールド変数定義
    ''' </summary>
    ''' <remarks></remarks>
    Private _config As DeviceConfig

    ''' <summary>
    ''' Sigfoxグループリスト用データグリッドビュー操作オブジェクトのフィールド変数定義
    ''' </summary>
    ''' <remarks></remarks>
    Private _cDataGridView As GridManager

    ''' <summary>
    ''' Sigfoxグループ設定情報入力画面オブジェクトのフィールド変数定義
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _deviceConfigForm As DeviceConfigForm

    ''' <summary>
    ''' ログ表示制御を行うオブジェクトのフィールド変数定義
    ''' </summary>
    ''' <remarks></remarks>
    Private _eventLog As StatusDisplay

    ''' <summary>
    ''' モードフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _isReadOnly As Boolean = False
#End Region

#Region "コンストラクタ"
    Public Sub New()
        InitializeComponent()
        ' StatusDisplay wraps StatusLabel, so it can only be created after InitializeComponent has
        ' created the label.
        _eventLog = New StatusDisplay(StatusLabel)
    End Sub
#End Region


#Region "プロパティ"
#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' Call this before the form loads; Load applies _isReadOnly through controlItem, and later
    ''' checkLicense calls and every group dialog use it too.
    ''' </summary>
    Public Sub SetReadOnly(ByVal isReadOnly As Boolean)
        _isReadOnly = isReadOnly
    End Sub

    ''' <summary>
    ''' 画面の入力内容からModbus設定を作成
    ''' </summary>
    ''' <remarks>入力エラーの場合はNothingを返す</remarks>
    Public Function ReadDeviceFromInputs() As ModbusEndpoint
        ' The port is checked before the endpoint is built and the address after it, so a bad port
        ' is reported first and the address check never runs in that case.
        Dim modbus As ModbusEndpoint
        Dim portNo As UShort

        ' ポート番号のチェック
        If Not tryParsePort(Me.PortTextBox.Text, portNo) Then
            _eventLog.ShowError("ポート番号が正しくありません。")
            Return Nothing
        End If

        modbus = ModbusEndpoint.Create(Me.IpTextBox.Text, portNo)

        ' IPアドレスのチェック
        Dim errorMessage As String = String.Empty
        If Not modbus.ValidateAddress(Me.IpTextBox.Text, errorMessage) Then
            _eventLog.ShowError("IPアドレスが正しくありません。")
            Return Nothing
        End If

        Return modbus
    End Function

#End Region

#Region "プライベートメソッド"

    ''' <summary>
    ''' 形状設定画面のフィールド変数をセット
    ''' </summary>
    ''' <remarks>インスタンス生成もこちらで行う</remarks>
    Private Sub ModbusGroupsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' If any setup step throws, every control, including Edit, is disabled.
        If Not setFieldValues() Then
            controlItem(False)
        Else
            controlItem(True)
            ' checkLicense already ran inside showSigfoxGroupList, but controlItem(True) has just
            ' enabled Save again, so the check is repeated to apply the license state last.
            checkLicense()
        End If

    End Sub

    Private Function setFieldValues() As Boolean
        Try

            ' データグリッドビューの設定用クラス
            setDataGridViewHandler()

            ' 設定ファイルの読み込み
            setConfigValue()

            ' コントロール設定
            setControls()

            ' Sigfoxグループリスト
            showSigfoxGroupList()

        Catch ex As Exception
            _eventLog.ShowError(ex.Message)
            writeLog(LogLevel.ERROR, ex.Message)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' If the settings cannot be read, an empty DeviceConfig is used instead, so _config is never
    ''' Nothing when the later steps use it; the function always returns True.
    ''' </summary>
    Private Function setConfigValue() As Boolean

        ' 設定ファイルの読み込み
        Dim errorMessage As String = String.Empty
        If Not DocumentManager.TryReadSettings(errorMessage, _config) Then
            ' 設定ファイルの読み込みがエラーなら、空のインスタンスを作成
            _config = New DeviceConfig
        End If
        Return True
    End Function

    Private Sub setDataGridViewHandler()

        ' データグリッドビューの設定用ハンドラクラスインスタンス生成
        _cDataGridView = New GridManager(GroupsGrid)

        ' Sigfoxグループ一覧のヘッダーを設定
        With _cDataGridView
            ' The column order must match the Cells(0..2) indices that showSigfoxGroupList fills
            ' in. Column 0 is the one later set to auto-fill.
            Call .AddColumnDefinition("GroupName", "グループ名", 318, "Text", GridColumnDefinition.GetIdTextBox(), String.Empty)
            Call .AddColumnDefinition("Interval", "更新周期", 110, "Text", GridColumnDefinition.GetIdTextBox(), String.Empty)
            Call .AddColumnDefinition("DeviceCount", "デバイス数", 110, "Text", GridColumnDefinition.GetIdTextBox(), String.Empty)
            Call .BuildColumns()
        End With

        ' １列目を自動調整
        _cDataGridView.SetColumnAutoFill(0, True)
        _cDataGridView.GetGridControl().SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Sub

    Private Sub setControls()

        ' ポート初期表示
        Me.PortTextBox.Text = CStr(502UI)

        ' Modbusグループリスト
        showModbusList()

    End Sub

    ''' <summary>
    ''' Only the first entry of ModbusList is shown; any later entries are ignored by this screen.
    ''' </summary>
    Private Sub showModbusList()

        ' Gatewayに設定されているModbusグループを表示
        For Each modbusGroup In _config.ModbusList
            Me.IpTextBox.Text = modbusGroup.IPAddress
            Me.PortTextBox.Text = CStr(modbusGroup.PortNo)
            Exit For
        Next

    End Sub

    ''' <summary>
    ''' The grid is rebuilt from _config after every change, so row index N always refers to
    ''' _config.GroupList(N), which delete, move and edit all depend on.
    ''' </summary>
    Private Sub showSigfoxGroupList()

        ' データグリッドビューを初期化
        _cDataGridView.ResetRows()

        ' Sigfoxグループリスト分のデータグリッドビューを表示
        For Each group In _config.GroupList
            ' データグリッドビューの新規行を作成するために取得
            Dim row As DataGridViewRow
            row = _cDataGridView.CreateRow()

            ' 各セルに値をセットする
            row.Cells(0).Value = group.Name
            ' An interval of 30 is shown as "30 秒".
            row.Cells(1).Value = group.UpdateIntervalSec.ToString & " 秒"
            row.Cells(2).Value = group.DeviceList.Count

            ' 行オブジェクトをデータグリッドビューに追加
            Call _cDataGridView.AddRow(row)
        Next

        ' デバイス数のライセンスチェック
        Call checkLicense()

    End Sub

    ''' <summary>
    ''' In read-only mode enable is forced to False, so the IP/port boxes, the group buttons and
    ''' Save are disabled. Edit keeps the value that was passed in, so groups can still be opened
    ''' for viewing. In normal mode the IP/port boxes are not touched here.
    ''' </summary>
    Private Sub controlItem(ByVal enable As Boolean)

        ' 編集ボタン
        Me.EditButton.Enabled = enable

        ' Modbusグループ
        If _isReadOnly Then
            enable = False
            Me.IpTextBox.Enabled = enable
            Me.PortTextBox.Enabled = enable
        End If

        ' Sigfoxグループ
        Me.AddButton.Enabled = enable
        Me.DeleteButton.Enabled = enable
        Me.MoveUpButton.Enabled = enable
        Me.MoveDownButton.Enabled = enable

        ' 保存ボタン
        Me.SaveButton.Enabled = enable

    End Sub

    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click

        editSelectedGroup()

    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click

        clearStatus()

        ' データグリッドビューから、１行追加
        Dim group As DeviceGroup = _config.CreateGroup()
        ' The group is added to _config only in _deviceConfigForm_SaveHandler when the dialog is
        ' not cancelled. With 3 groups the default name is "G4".
        group.Name = "G" & CStr((_config.GetGroupCount() + 1))
        showSigfoxAccountSetting(group, True)

    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        clearStatus()

        ' データグリッドビューから取得した行を選択
        Dim rowNo As Integer = _cDataGridView.GetSelectedRowIndex()

        ' グループを削除
        If Not _config.RemoveGroup(rowNo) Then
            Exit Sub
        End If

        ' Sigfoxグループリストを表示
        Call showSigfoxGroupList()

        ' Example: with 3 rows, deleting index 2 leaves 2 rows, 2 <= 2, so row 1 is selected;
        ' deleting index 1 keeps index 1, which now holds the former third group.
        Dim selectedRowNo As Integer = rowNo

        ' 削除された最終行か
        If _cDataGridView.GetRowCount() < 1 Then
            Exit Sub
        ElseIf _cDataGridView.GetRowCount() <= selectedRowNo Then
            ' 最終行を削除した場合、１行上を選択
            selectedRowNo = _cDataGridView.GetRowCount() - 1
        End If
        _cDataGridView.SelectRow(selectedRowNo)

    End Sub

    ''' <summary>
    ''' The selection moves with the group: if row 2 moves up, row 1 is selected afterwards.
    ''' </summary>
    Private Sub MoveUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpButton.Click

        clearStatus()

        ' データグリッドビューから取得した行を選択
        Dim rowNo As Integer = _cDataGridView.GetSelectedRowIndex()

        ' グループを１つ上へ移動
        If Not _config.MoveGroupUp(rowNo) Then
            Exit Sub
        End If

        ' 一覧を表示
        showSigfoxGroupList()

        ' １つ上を選択
        _cDataGridView.SelectRow(rowNo - 1)

    End Sub

    ''' <summary>
    ''' If row 1 moves down, row 2 is selected afterwards. When MoveGroupDown returns False, both
    ''' the grid and the selection stay as they were.
    ''' </summary>
    Private Sub MoveDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveDownButton.Click

        clearStatus()

        ' データグリッドビューから取得した行を選択
        Dim rowNo As Integer = _cDataGridView.GetSelectedRowIndex()

        ' グループを１つ下へ移動
        If Not _config.MoveGroupDown(rowNo) Then
            Exit Sub
        End If

        ' 一覧を表示
        showSigfoxGroupList()

        ' １つ下を選択
        _cDataGridView.SelectRow(rowNo + 1)

    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim errorMessage As String = String.Empty

        ' 設定内容のチェック
        If _config.ValidateMappings(errorMessage) Then
            _eventLog.ShowError(errorMessage)
            Exit Sub
        End If

        ' 入力されたModbus設定を取得
        Dim modbus As ModbusEndpoint = ReadDeviceFromInputs()
        If IsNothing(modbus) Then
            Exit Sub
        End If
        ' The endpoint from the text boxes is stored in _config just before saving, so ModbusList
        ' is only updated when the user saves.
        _config.SetModbusList(modbus)

        ' 設定ファイルの保存
        If Not DocumentManager.SaveDraft(_config) Then
            errorMessage = "設定ファイルの保存が失敗した。設定は保存されていません。"
            _eventLog.ShowError(errorMessage)
            writeLog(LogLevel.ERROR, errorMessage)
        Else
            writeLog(LogLevel.INFO, "設定ファイルを保存した。")
            ' The form closes only after a successful save; on failure it stays open with the
            ' error shown and logged.
            Close()
        End If

    End Sub

    Private Function tryParsePort(ByVal value As Object, ByRef portNo As UShort) As Boolean

        ' UShort.TryParse accepts 0 to 65535 and allows surrounding whitespace, so "502" passes
        ' while "-1", "70000" or an empty box fail.
        If Not UShort.TryParse(CStr(value), portNo) Then
            Return False
        End If
        Return True

    End Function

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        Close()

    End Sub

    Private Sub clearStatus()

        _eventLog.ClearStatus()

    End Sub

    Private Sub editSelectedGroup()

        clearStatus()

        ' データグリッドビューから取得した行を選択
        Dim rowNo As Integer = _cDataGridView.GetSelectedRowIndex()

        ' 選択されたデータグリッドアイテムがない場合
        If rowNo < 0 Then
            _eventLog.ShowError("グループが選択されていません。")
        Else
            ' The selected row index is used directly as the GroupList index, which relies on the
            ' grid having been rebuilt from _config.
            showSigfoxAccountSetting(_config.GroupList(rowNo), False)
        End If

    End Sub

    Private Sub showSigfoxAccountSetting(ByVal group As DeviceGroup, ByVal isAdd As Boolean)

        ' A new dialog is made for each call. Assigning it to the WithEvents field connects its
        ' SaveHandler to _deviceConfigForm_SaveHandler. It is disposed as soon as the modal dialog
        ' returns.
        _deviceConfigForm = New DeviceConfigForm

        ' 処理上算出（デフォルト）
        _deviceConfigForm.StartPosition = FormStartPosition.CenterParent

        ' フォーム上のデータをセット 
        _deviceConfigForm.LoadConfig(group, isAdd, _isReadOnly)

        ' フォーム表示
        Call _deviceConfigForm.ShowDialog()
        _deviceConfigForm.Dispose()

    End Sub

    Private Sub GroupsGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GroupsGrid.CellDoubleClick
        editSelectedGroup()
    End Sub

    ''' <summary>
    ''' Raised by the dialog opened in showSigfoxAccountSetting. When a group is added, index is
    ''' still the row that was selected before the dialog, so that row, not the new group, is
    ''' selected again afterwards.
    ''' </summary>
    Private Sub _deviceConfigForm_SaveHandler(ByVal group As DeviceGroup, ByVal isAdd As Boolean, ByVal cancelled As Boolean) Handles _deviceConfigForm.SaveHandler

        If cancelled Then
            ' キャンセル
            checkLicense()
            Exit Sub
        End If

        ' 選択されている行
        Dim index As Integer = _cDataGridView.GetSelectedRowIndex()

        If isAdd Then
            ' 追加
            _config.AddGroup(group)
        Else
            ' When editing, the group replaces the entry at the selected row, which assumes the
            ' selection did not change while the modal dialog was open.
            _config.GroupList(index) = group
        End If

        ' 一覧を表示
        showSigfoxGroupList()

        ' 選択されていた行を選択
        _cDataGridView.SelectRow(index)

    End Sub

    Private Sub writeLog(ByVal level As LogLevel, ByVal message As String)

        LogService.Write(New LogEntry(level, message))

    End Sub

    ''' <summary>
    ''' The total number of devices across all groups is compared with the license. When it fits,
    ''' the status line is cleared (this also removes any earlier message) and Save is enabled
    ''' except in read-only mode. When it does not fit, Save is disabled even if it was enabled
    ''' before.
    ''' </summary>
    Private Sub checkLicense()

        ' 設定されているデバイス数がライセンスの範囲内か確認
        Dim deviceCount As Integer = _config.GetTotalDeviceCount()
        Dim errorMessage As String = String.Empty
        Dim canAdd As Boolean = LicenseGuard.CanAddDevices(deviceCount, errorMessage)

        If canAdd Then
            clearStatus()
            If Not _isReadOnly Then
                Me.SaveButton.Enabled = True
            End If
        Else
            _eventLog.ShowError(errorMessage)
            Me.SaveButton.Enabled = False
        End If

    End Sub

#End Region

End Class
