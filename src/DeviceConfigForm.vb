' A Windows Forms dialog for editing a DeviceGroup: its name, login, password and update interval,
' plus an ordered device list with per-device basic-info addresses and message-value address rows.
' The caller must call LoadConfig before showing the form, because Form_Load builds the grids and
' draws the group into them. The device grid and appSetting.DeviceList are kept in the same order,
' and rearrangeSeq numbers both 1..n so that TrySelectDevice can map a row to its record. Detail
' edits live only in the form until updateSelectedDevice flushes them into selectedDevice, which
' happens before any reselection, detail dialog or save. The outcome reaches the caller only
' through the SaveHandler event.
Partial Public NotInheritable Class DeviceConfigForm

#Region "Field"
    ''' <summary>
    ''' The group being edited: it is built in LoadConfig, every handler changes it, and
    ''' SaveButton_Click hands it to SaveHandler.
    ''' </summary>
    Private appSetting As DeviceGroup
    Private DeviceListGrid As GridManager
    Private BasicInfoListGrid As GridManager
    Private MessageValueListGrid As GridManager
    ''' <summary>
    ''' Gates DeviceGrid_SelectionChanged. Form_Load sets it after a successful initialization, and
    ''' nothing here sets it back to False.
    ''' </summary>
    Private isInitialized As Boolean
    ''' <summary>
    ''' Marks form edits to the shown device that have not yet been written into selectedDevice.
    ''' Control focus, cell edits, message-row buttons and an out-of-list valid time all set it.
    ''' updateSelectedDevice clears it.
    ''' </summary>
    Private isDeviceChanged As Boolean
    ''' <summary>
    ''' Once TrySelectDevice has run this is never Nothing. On a failed lookup it holds a fresh
    ''' blank DeviceRecord, and setValToForm draws that.
    ''' </summary>
    Private selectedDevice As DeviceRecord
    ''' <summary>
    ''' Raised exactly once per close. Save passes appSetting with isCancel False, and Cancel passes
    ''' Nothing with isCancel True.
    ''' </summary>
    Public Event SaveHandler As SaveRequestHandler
    Private deviceInfoLabels As DeviceInfoLabels
    ''' <summary>
    ''' Taken from LoadConfig and only passed back through SaveHandler. Nothing else in the form
    ''' reads it.
    ''' </summary>
    Private isNewGroup As Boolean
    Private isReadOnly As Boolean

    ''' <summary>
    ''' container is Nothing whenever isCancel is True.
    ''' </summary>
    Public Delegate Sub SaveRequestHandler(ByVal container As DeviceGroup, ByVal isNewMode As Boolean, ByVal isCancel As Boolean)
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Only the flags are set here. appSetting stays Nothing until LoadConfig runs.
    ''' </summary>
    Public Sub New()
        isInitialized = False
        isDeviceChanged = False
        isReadOnly = False
        Me.InitializeComponent()
    End Sub
#End Region

#Region "Subroutine"
    ''' <summary>
    ''' [処理]フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' 初期化に失敗した場合は入力を無効にする
        If IsInitializeSuccess() = False Then
            ' Initialization failed and was logged, so inputs are turned off and no row is
            ' selected.
            Call enableForm(False)
        Else
            ' isInitialized becomes True only after initialization succeeded. The selection handler
            ' ignores every SelectionChanged raised while it is False, including those raised
            ' while setCurrentItem fills the grid.
            isInitialized = True
            Call enableForm(True)

            ' With no devices, nothing is selected and enableDeviceDetail is never called, so the
            ' detail controls keep their designer state.
            If DeviceListGrid.GetRowCount() < 1 Then
                Return
            End If

            ' This must come after isInitialized is set, because this selection is the first one the
            ' handler acts on and it fills the detail panel.
            Call DeviceListGrid.SelectRow(0)
        End If

    End Sub
    ''' <summary>
    ''' [処理]デバイス一覧のDataGridViewを設定します。
    ''' </summary>
    Private Sub initializeDatagrid()
        ' デバイスグリッド
        Me.DeviceListGrid = New GridManager(Me.DeviceGrid)
        With DeviceListGrid
            ' Column 0 holds the list number written by rearrangeSeq. TrySelectDevice reads it as
            ' text to find the record.
            .AddColumnDefinition("番号", "番号", 37, "Num", GridColumnDefinition.GetIdTextBox(), String.Empty)
            ' Column 1 holds the DeviceId. setCurrentItem, refreshDeviceNames and the
            ' add/duplicate handlers write it by index.
            .AddColumnDefinition("センサ名", "SensorMemo", 154, "Str", GridColumnDefinition.GetIdTextBox(), String.Empty)
            .BuildColumns()
        End With
        ' The name column, at index 1, takes up the remaining width.
        DeviceListGrid.SetColumnAutoFill(1, True)
        DeviceListGrid.GetGridControl().SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
    ''' <summary>
    ''' [処理]基本情報のDataGridViewを設定します。
    ''' </summary>
    Private Sub initializeBasicInfoGrid()
        ' デバイスリスト（基本情報）
        Me.BasicInfoListGrid = New GridManager(Me.BasicInfoGrid)
        With BasicInfoListGrid
            .AddColumnDefinition("センサ名", "Memo", 170, "Str", GridColumnDefinition.GetIdTextBox(), String.Empty)
            ' Column 1 holds the register address that getValueFromGrid reads. Each row's index is
            ' a BasicInfoGridRowIndex value.
            .AddColumnDefinition("レジスタアドレス", "Address", 130, "Str", "Default", String.Empty)
            .BuildColumns()
        End With
        BasicInfoListGrid.SetColumnAutoFill(0, True)
        BasicInfoListGrid.GetGridControl().SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
    ''' <summary>
    ''' [処理]メッセージ値のDataGridViewを設定します。
    ''' </summary>
    Private Sub initializeMessageValueGrid()
        ' デバイスリスト（メッセージ値）
        Me.MessageValueListGrid = New GridManager(Me.MessageValueGrid)
        With MessageValueListGrid
            ' parseGridToDevice reads these by position: column 0 as Memo and column 1 as Address.
            .AddColumnDefinition("センサ名", "Memo", 170, "Str", "Default", String.Empty)
            .AddColumnDefinition("レジスタアドレス", "Address", 130, "Str", "Default", String.Empty)
            .BuildColumns()
        End With
        MessageValueListGrid.SetColumnAutoFill(0, True)
        MessageValueListGrid.GetGridControl().SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
    ''' <summary>
    ''' 初期描画動作
    ''' </summary>
    ''' <param name="container"></param>
    ''' <param name="isNewMode"></param>
    ''' <param name="readOnlyMode"></param>
    Public Sub LoadConfig(ByRef container As DeviceGroup, ByVal isNewMode As Boolean, ByVal readOnlyMode As Boolean)
        ' The form works only on appSetting from here on, and container itself is not assigned.
        ' Both flags must be set here before Load, because enableForm and enableDeviceDetail read
        ' isReadOnly.
        appSetting = New DeviceGroup(container)
        isNewGroup = isNewMode
        isReadOnly = readOnlyMode
    End Sub

    ''' <summary>
    ''' [処理]初期化、エラーの場合Falseを返します。
    ''' </summary>
    Private Function IsInitializeSuccess() As Boolean
        ' Any exception from building the grids, filling the combos or drawing appSetting is
        ' logged at ERROR level and turned into False. This includes appSetting still being
        ' Nothing when LoadConfig was skipped.
        Try

            initializeDatagrid()
            initializeBasicInfoGrid()
            initializeMessageValueGrid()

            Me.deviceInfoLabels = New DeviceInfoLabels(Me.SummaryLabel1, Me.SummaryLabel4, Me.SummaryLabel3, Me.SummaryLabel2)

            ' Each label gets the suffix 秒. SaveButton_Click removes it before converting, so
            ' "60秒" becomes "60" and then 60.
            For Each Item As String In IntervalOptions.GetIntervalLabels()
                Me.UpdateIntervalComboBox.Items.Add(Item & "秒")
            Next
            ' A default selection. setCurrentItem overwrites the Text right after with the group's
            ' stored interval.
            Me.UpdateIntervalComboBox.SelectedIndex = 0

            For Each Item As String In IntervalTable.GetPresetIntervals()
                Me.ValueValidComboBox.Items.Add(Item & "秒")
            Next
            ' Each selected device replaces this default in setValToForm.
            Me.ValueValidComboBox.SelectedIndex = 0

            ' Runs while isInitialized is still False, so the SelectionChanged events raised by
            ' filling the grid are ignored.
            setCurrentItem()
        Catch exception As Exception
            Call commonOutputMessage(LogLevel.[ERROR], exception.Message)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' [処理]appSettingの値をフォームに描画
    ''' </summary>
    Private Sub setCurrentItem()

        Me.NameTextBox.Text = appSetting.Name
        Me.LoginTextBox.Text = appSetting.Login
        Me.PasswordTextBox.Text = appSetting.Password
        ' For example, UpdateIntervalSec 30 is shown as "30秒".
        Me.UpdateIntervalComboBox.Text = appSetting.UpdateIntervalSec.ToString() & "秒"

        ' Only the name column is filled here. Column 0 stays empty until the first handled
        ' SelectionChanged runs rearrangeSeq.
        DeviceListGrid.ResetRows()

        Dim row As DataGridViewRow
        For Each device As DeviceRecord In appSetting.DeviceList
            With DeviceListGrid
                row = .CreateRow()

                ' カラム毎にデータをセット
                row.Cells(1).Value = device.DeviceId
                ' Rows are appended in DeviceList order, so row i is DeviceList(i). The
                ' renumbering and the name refresh both rely on that.
                .AddRow(row)
            End With
        Next
        ' Leaves no row selected, so the SelectRow(0) in Form_Load is a real change that the
        ' handler acts on.
        DeviceListGrid.GetGridControl().ClearSelection()
    End Sub
    ''' <summary>
    ''' [処理]シーケンス番号を再割り当て
    ''' </summary>
    Private Sub rearrangeSeq()
        ' Row i gets number i+1 in column 0, and DeviceList(i) gets the same list number. With
        ' three rows that gives 1, 2, 3. The grid must not have more rows than DeviceList has
        ' items.
        Dim index As Integer = 0
        Dim listNumber As Integer = 0
        For Each row As DataGridViewRow In DeviceListGrid.GetGridControl().Rows
            listNumber = index + 1
            row.Cells(0).Value = listNumber
            ' Writing the number into the record as well keeps the text match in TrySelectDevice
            ' true after rows are added, removed or moved.
            appSetting.DeviceList.Item(index).SetListNumber(listNumber)
            index = index + 1
        Next
    End Sub
    ''' <summary>
    ''' [制御]項目の使用可否を設定
    ''' </summary>
    ''' <param name="f"></param>
    Private Sub enableForm(ByVal f As Boolean)

        ' f is False only when initialization failed.
        Dim x As Boolean = f
        ' In read-only mode every input is disabled whatever f says. The name, login and password
        ' boxes are only touched in this mode, so otherwise they keep their designer state.
        If isReadOnly = True Then
            x = False
            Me.NameTextBox.Enabled = x
            Me.LoginTextBox.Enabled = x
            Me.PasswordTextBox.Enabled = x
        End If
        Me.UpdateIntervalComboBox.Enabled = x
        Me.AddDeviceButton.Enabled = x
        Me.RemoveDeviceButton.Enabled = x
        Me.InfoButton67.Enabled = x
        Me.MoveUpButton.Enabled = x
        Me.MoveDownButton.Enabled = x
        Me.SaveButton.Enabled = x

    End Sub
    ''' <summary>
    ''' [制御]デバイス詳細項目の使用可否を設定
    ''' </summary>
    ''' <param name="f"></param>
    Private Sub enableDeviceDetail(ByVal f As Boolean)

        ' The edit button follows f even in read-only mode, so details can still be opened
        ' read-only.
        Me.EditDeviceButton.Enabled = f
        ' The other detail controls follow the same read-only override as enableForm, with
        ' DescriptionTextBox as the one touched only in read-only mode.
        Dim x As Boolean = f
        If isReadOnly = True Then
            x = False
            Me.DescriptionTextBox.Enabled = x
        End If
        Me.ValueValidComboBox.Enabled = x
        Me.InfoButton66.Enabled = x
        Me.InfoButton65.Enabled = x
        Me.InfoButton64.Enabled = x
        Me.InfoButton63.Enabled = x
    End Sub
    ''' <summary>
    ''' [処理]デバイス一覧選択時に、デバイスの情報をフォームに描画する。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DeviceGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DeviceGrid.SelectionChanged

        ' Runs before the isInitialized check, so a stale error is hidden even for ignored
        ' selection changes.
        clearMsg()

        ' After this check the handler renumbers first, so column 0 matches each record's list
        ' number before TrySelectDevice compares them.
        If isInitialized = False Then
            Return
        End If

        ' インデックスつけ直し
        rearrangeSeq()

        ' 更新があった場合、対象デバイスを更新する
        If isDeviceChanged = True Then
            ' Flush pending edits into selectedDevice while it still refers to the previously
            ' selected device. TrySelectDevice below replaces selectedDevice, so moving this call
            ' after it would write the old form values into the newly selected device.
            updateSelectedDevice()
        End If

        Dim rowExists As Boolean
        ' On False, TrySelectDevice has already shown the reason and left a blank record in
        ' selectedDevice.
        rowExists = TrySelectDevice()

        ' データセット
        enableDeviceDetail(rowExists)

        ' Always redraws, even after a failed selection, so the panel then shows the blank
        ' record's values.
        setValToForm()

    End Sub
    ''' <summary>
    ''' [処理]選択されたデバイスを取得し、更新する
    ''' </summary>
    Private Sub updateSelectedDevice()

        ' Only true before any selection has been handled, for example when saving a group that
        ' loaded with no devices.
        If IsNothing(selectedDevice) Then
            Return
        End If

        writeFormToDevice()
        ' Cleared only after a flush, so a Nothing selectedDevice keeps the edits marked as
        ' pending.
        isDeviceChanged = False

    End Sub
    ''' <summary>
    ''' updateSelectedDeviceのサブルーチン
    ''' selectedDeviceにデータを入れ込む
    ''' </summary>
    Private Sub writeFormToDevice()
        ' デバイス
        Me.selectedDevice.DeviceId = Me.InfoLabel43.Text
        ' InfoLabel43 is not edited here; setValToForm fills it. The DeviceId written back is
        ' therefore the one last drawn for this device.
        Me.selectedDevice.Description = Me.DescriptionTextBox.Text
        ' Removes the 秒 suffix before converting, so "300秒" is stored as 300.
        Me.selectedDevice.ValueValidSec = SafeConverter.ToUShort(Me.ValueValidComboBox.Text.Replace("秒", String.Empty))
        ' Replaces the whole BasicInfoMapping and the whole message-value list with what the grids
        ' show. No field is merged.
        parseBasicInfoMapping()
        parseGridToDevice()
        ' Runs last because the DeviceId written above may differ from the name in the list row.
        refreshDeviceNames()
    End Sub
    ''' <summary>
    ''' [処理]デバイス一覧のセンサ名を更新する
    ''' </summary>
    Private Sub refreshDeviceNames()
        ' Assumes row i still matches DeviceList(i), the same alignment rearrangeSeq relies on.
        For i As Integer = 0 To Me.DeviceListGrid.GetRowCount() - 1 Step 1
            Me.DeviceListGrid.GetGridControl().Rows(i).Cells(1).Value = appSetting.DeviceList.Item(i).DeviceId
        Next
    End Sub

    ''' <summary>
    ''' [処理]デバイスマッピングを取得し設定する
    ''' </summary>
    Private Sub parseBasicInfoMapping()
        ' Each field is read from the grid row whose index equals its BasicInfoGridRowIndex value.
        ' That matches setDeviceMapping, which writes row idx for enum position idx.
        Dim mapping As SigfoxModbusGW.BasicInfoMapping = New SigfoxModbusGW.BasicInfoMapping()
        mapping.SeqNo = getValueFromGrid(BasicInfoGridRowIndex.SeqNo)
        mapping.ReceiveYear = getValueFromGrid(BasicInfoGridRowIndex.ReceiveYear)
        mapping.ReceiveMonth = getValueFromGrid(BasicInfoGridRowIndex.ReceiveMonth)
        mapping.ReceiveDay = getValueFromGrid(BasicInfoGridRowIndex.ReceiveDay)
        mapping.ReceiveHour = getValueFromGrid(BasicInfoGridRowIndex.ReceiveHour)
        mapping.ReceiveMin = getValueFromGrid(BasicInfoGridRowIndex.ReceiveMin)
        mapping.ReceiveSec = getValueFromGrid(BasicInfoGridRowIndex.ReceiveSec)
        mapping.CommStatus = getValueFromGrid(BasicInfoGridRowIndex.CommStatus)
        ' Assigned after every field is read, so the record never holds a half-built mapping.
        selectedDevice.BasicInfoMapping = mapping
    End Sub
    ''' <summary>
    ''' [処理]メッセージ値グリッドの内容を変換パラメータに設定する
    ''' </summary>
    Private Sub parseGridToDevice()

        ' A new list is built from the grid rows in their displayed order. Moving rows up or down
        ' therefore changes the stored order.
        Dim parm As List(Of MessageValueItem) = New List(Of MessageValueItem)

        Dim ToDevice As MessageValueItem
        For Each row As DataGridViewRow In MessageValueListGrid.GetGridControl().Rows
            ToDevice = New MessageValueItem()
            ' Blank cells, such as those in a row just added with InfoButton66, still go through
            ' SafeConverter.ToNonNegativeInt.
            ToDevice.Address = SafeConverter.ToNonNegativeInt(row.Cells(1).Value)
            ToDevice.Memo = SafeConverter.ToTrimmedString(row.Cells(0).Value)
            parm.Add(ToDevice)
        Next

        ' Replaces the previous list, so rows deleted in the grid vanish from the device.
        selectedDevice.MessageValueMapping.CnvParamList = parm

    End Sub
    ''' <summary>
    ''' [処理]選択されているデバイスを取得する。
    ''' </summary>
    Private Function TrySelectDevice() As Boolean

        ' Reset first, so every failure path below leaves a blank record instead of the previous
        ' device.
        selectedDevice = New DeviceRecord()

        If DeviceListGrid.GetRowCount() < 1 Then
            setMsg(True, "デバイスの設定が行われていません。")
            Return False
        End If

        If DeviceListGrid.GetSelectedRowIndex() < 0 Then
            setMsg(True, "デバイスを選択してください")
            Return False
        End If

        Dim search As DeviceRecord
        Dim tgtDevice As String = String.Empty
        ' Column 0 text is compared with each record's list number as a string. For example, a row
        ' showing "2" finds the record whose GetListNumber() is 2.
        Call DeviceListGrid.TryGetCellText(DeviceListGrid.GetSelectedRowIndex(), 0, tgtDevice)
        search = appSetting.DeviceList.Find(
            Function(ByVal element As DeviceRecord) element.GetListNumber().ToString() = tgtDevice)

        ' No record carries that number, which happens when the grid and list numbering have
        ' drifted apart.
        If IsNothing(search) Then
            setMsg(True, "デバイスの設定にエラーがあります")
            Return False
        End If

        ' From here the form edits this record in DeviceList itself, so flushed edits land in
        ' appSetting.
        selectedDevice = search

        Return True

    End Function
    ''' <summary>
    ''' [処理]デバイスの情報をフォームに描画する
    ''' </summary>
    Private Sub setValToForm()

        Me.InfoLabel43.Text = selectedDevice.DeviceId
        Me.DescriptionTextBox.Text = selectedDevice.Description

        ' デバイス
        deviceInfoLabels.ShowInfo(selectedDevice.GetActualDevice())

        ' Stored seconds are given the same suffix as the combo items, so 60 becomes "60秒" for the
        ' lookup.
        Dim comboVal As String = selectedDevice.ValueValidSec.ToString() & "秒"
        ' FindString matches item text by prefix. A value with no matching preset takes the branch
        ' below.
        If Me.ValueValidComboBox.FindString(comboVal) < 0 Then

            ' The first preset replaces an unlisted value on screen. The flag makes the next flush
            ' store that preset in the record.
            isDeviceChanged = True
            Me.ValueValidComboBox.SelectedIndex = 0

        Else

            Me.ValueValidComboBox.Text = comboVal

        End If

        ' 基本情報マッピング
        setDeviceMapping(selectedDevice)

        ' MessageValueListGrid
        MessageValueListGrid.ResetRows()

        Dim row As DataGridViewRow
        For Each conv As MessageValueItem In selectedDevice.MessageValueMapping.CnvParamList
            row = MessageValueListGrid.CreateRow()
            ' カラム毎にデータをセット
            row.Cells(0).Value = conv.Memo
            ' A negative address means unset and is shown as a blank cell. validation skips it as
            ' well.
            If conv.Address < 0 Then
                row.Cells(1).Value = String.Empty
            Else
                row.Cells(1).Value = conv.Address
            End If
            MessageValueListGrid.AddRow(row)
        Next

    End Sub
    ''' <summary>
    ''' [処理]基本情報のDataGridViewにアドレスをセットする
    ''' </summary>
    Private Sub setDeviceMapping(ByVal device As DeviceRecord)

        ' Cleared before the Nothing check, so a device without ActualDeviceInfo shows an empty
        ' basic-info grid.
        BasicInfoListGrid.ResetRows()

        Dim row As DataGridViewRow
        Dim value As Integer
        If IsNothing(device.ActualDeviceInfo) Then
            ' デバイス設定がない場合、終了
            Return
        End If

        ' 基本情報ブロック
        Dim len As Integer = [Enum].GetNames(GetType(SigfoxModbusGW.BasicInfoGridRowIndex)).Length - 1
        ' len is the name count minus one, so the loop makes one row per enum name. Row order must
        ' match the enum values that getValueFromGrid uses as row indexes.
        For idx As Integer = 0 To len Step 1

            row = BasicInfoListGrid.CreateRow()
            ' カラム毎にデータをセット
            row.Cells(0).Value = StatusTextHelper.GetStatusDetail(idx)

            ' The field is chosen by the row index passed as text, then converted with CInt.
            value = CInt(StatusTextHelper.GetFieldValue(device.BasicInfoMapping, CStr(idx)))

            If value < 0 Then
                row.Cells(1).Value = String.Empty
            Else
                row.Cells(1).Value = value
            End If

            BasicInfoListGrid.AddRow(row)
        Next

    End Sub


    ''' <summary>
    ''' [処理]デバイスの追加ダイアログを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub AddDeviceButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddDeviceButton.Click

        clearMsg()

        ' The selection is reset before the dialog opens. setDeviceFromDetailDialog sends a
        ' pending selection to addDeviceFromDialog.
        Dim selection As DeviceSelection = New DeviceSelection()
        selection.Reset()
        Dim dialog As SelectionDialog = New SelectionDialog(selection)
        ' The handler runs while the dialog is still open, before ShowDialog returns.
        AddHandler dialog.SelectionConfirmed, AddressOf setDeviceFromDetailDialog
        dialog.ShowDialog()
        ' A modal form shown with ShowDialog is not disposed by closing it, so it is disposed
        ' here.
        dialog.Dispose()

    End Sub

    ''' <summary>
    ''' [処理]選択されたデバイスを削除する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RemoveDeviceButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveDeviceButton.Click

        clearMsg()

        Dim tgt As Integer = DeviceListGrid.GetSelectedRowIndex()

        ' The model is changed first. If it refuses, for example with no selection at index -1,
        ' the grid is left alone and stays aligned with it.
        If appSetting.RemoveDevice(tgt) = False Then
            Return
        End If

        ' Removes the same index from the grid, keeping row i matched to DeviceList(i).
        DeviceListGrid.TryRemoveRow(tgt)

        Dim nextSel As Integer = tgt
        If DeviceListGrid.GetRowCount() < 1 Then
            Return
        End If

        ' 選択行が存在しない場合、最後の行を選択する
        If DeviceListGrid.GetRowCount() <= nextSel Then
            ' The selection stays on the same index, or falls back to the new last row. With three
            ' rows, removing index 2 leaves two rows and selects index 1.
            nextSel = DeviceListGrid.GetRowCount() - 1
        End If
        ' Selecting a row raises the selection handler, which renumbers the rows and draws the
        ' device.
        DeviceListGrid.SelectRow(nextSel)

    End Sub

    ''' <summary>
    ''' [処理]選択されたデバイスを複製して末尾に追加する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub InfoButton67_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoButton67.Click

        clearMsg()

        Dim tgt As Integer = DeviceListGrid.GetSelectedRowIndex()
        ' The duplicate is appended to the end of DeviceList. The new grid row below mirrors it at
        ' the end.
        If appSetting.DuplicateDevice(tgt) = False Then
            Return
        End If

        ' Reads the last DeviceList item, which is the copy that DuplicateDevice just appended.
        Dim uDevice As String = appSetting.DeviceList(appSetting.DeviceList.Count - 1).DeviceId
        Dim r As DataGridViewRow = DeviceListGrid.CreateRow()
        r.Cells(1).Value = uDevice
        DeviceListGrid.AddRow(r)

        ' Gives the new row and record the number Count, for example 4 after duplicating in a list
        ' of three.
        rearrangeSeq()

    End Sub

    ''' <summary>
    ''' [処理]行を上へ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MoveUpButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MoveUpButton.Click

        clearMsg()

        Dim tgt As Integer = DeviceListGrid.GetSelectedRowIndex()
        ' As with removal, the grid moves only if the model accepted the move, so their order
        ' stays the same.
        If appSetting.MoveDeviceUp(tgt) = False Then
            Return
        End If

        ' Column 0 keeps its old numbers here. rearrangeSeq reassigns them the next time the
        ' selection handler runs.
        DeviceListGrid.MoveSelectedRowUp()

    End Sub

    ''' <summary>
    ''' [処理]行を下へ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MoveDownButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MoveDownButton.Click

        clearMsg()

        Dim tgt As Integer = DeviceListGrid.GetSelectedRowIndex()
        ' The mirror of MoveUpButton_Click. The model moves first, then the grid.
        If appSetting.MoveDeviceDown(tgt) = False Then
            Return
        End If

        DeviceListGrid.MoveSelectedRowDown()

    End Sub

    ''' <summary>
    ''' [処理]説明更新フラグを立てる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DescriptionTextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DescriptionTextBox.GotFocus
        ' Focus alone sets the flag, whether or not the text changes. The flush then just rewrites
        ' the current values.
        isDeviceChanged = True
    End Sub
    ''' <summary>
    ''' [処理]有効時間更新フラグを立てる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ValueValidComboBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles ValueValidComboBox.GotFocus
        ' Setting the flag on focus also covers a choice made from the dropdown.
        isDeviceChanged = True
    End Sub

    ''' <summary>
    ''' [処理]基本情報グリッドからアドレスを取得する
    ''' </summary>
    ''' <param name="rid">グリッドの行ID</param>
    ''' <returns></returns>
    Private Function getValueFromGrid(ByVal rid As Integer) As Integer

        Dim address As String = String.Empty

        ' Reads column 1 (the address) of row rid. address stays empty when TryGetCellText cannot
        ' read the cell.
        BasicInfoListGrid.TryGetCellText(rid, 1, address)
        ' Returns the converted address.
        Return SafeConverter.ToNonNegativeInt(address)

    End Function

    ''' <summary>
    ''' [処理]メッセージ値の行を追加する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub InfoButton66_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoButton66.Click

        isDeviceChanged = True
        clearMsg()
        ' The empty row is converted like any other row when the device is next flushed.
        Dim row As DataGridViewRow = MessageValueListGrid.CreateRow()
        MessageValueListGrid.AddRow(row)

    End Sub

    ''' <summary>
    ''' [処理]メッセージ値の行を削除する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub InfoButton65_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoButton65.Click

        isDeviceChanged = True
        clearMsg()

        Dim selected As Integer = MessageValueListGrid.GetSelectedRowIndex()
        ' Uses the same next-row rule as device removal, but on the message-value grid.
        MessageValueListGrid.TryRemoveRow(selected)

        Dim nextSel As Integer = selected
        If MessageValueListGrid.GetRowCount() < 1 Then
            Return
        End If

        ' Moves the selection back inside the shortened grid when the removed row was last.
        If MessageValueListGrid.GetRowCount() <= nextSel Then
            nextSel = MessageValueListGrid.GetRowCount() - 1
        End If
        MessageValueListGrid.SelectRow(nextSel)

    End Sub

    ''' <summary>
    ''' [処理]メッセージ値の行を上へ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub InfoButton64_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoButton64.Click

        isDeviceChanged = True
        clearMsg()

        ' The grid order becomes the stored order at the next flush through parseGridToDevice.
        MessageValueListGrid.MoveSelectedRowUp()

    End Sub

    ''' <summary>
    ''' [処理]メッセージ値の行を下へ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub InfoButton63_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoButton63.Click

        isDeviceChanged = True
        clearMsg()

        MessageValueListGrid.MoveSelectedRowDown()

    End Sub

    Private Sub BasicInfoGrid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles BasicInfoGrid.CellEndEdit
        ' Covers typed address edits, which the focus handlers do not see.
        isDeviceChanged = True
    End Sub
    Private Sub MessageValueGrid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles MessageValueGrid.CellEndEdit
        isDeviceChanged = True
    End Sub

    ''' <summary>
    ''' [処理]設定を保存してダイアログを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        ' Group-level fields are written even if validation then fails and the form stays open.
        Me.appSetting.Name = Me.NameTextBox.Text
        Me.appSetting.Login = Me.LoginTextBox.Text
        Me.appSetting.Password = Me.PasswordTextBox.Text

        ' The 秒 suffix is removed before conversion. This mirrors how the combo items were built.
        appSetting.UpdateIntervalSec = SafeConverter.ToUShort(UpdateIntervalComboBox.Text.Replace("秒", String.Empty))

        ' Write the shown device's edits into appSetting before validating, so the check sees what
        ' is on screen. This runs whether or not isDeviceChanged is set.
        updateSelectedDevice()

        ' 検証に失敗した場合、画面を閉じない
        If IsValidationSuccess() = False Then
            Return
        End If

        ' Raised before Close, so the handler runs while the form is still open.
        RaiseEvent SaveHandler(appSetting, isNewGroup, False)
        Close()
    End Sub

    ''' <summary>
    ''' 入力内容の検証を行います。
    ''' </summary>
    ''' <returns></returns>
    Private Function IsValidationSuccess() As Boolean

        Dim col As Integer
        Dim target As Integer

        ' Only the text box is checked. appSetting.Name has already been set from it above.
        If Me.NameTextBox.Text = String.Empty Then
            setMsg(True, "名前を設定してください")
            Return False
        End If

        Dim s As List(Of String) = New List(Of String)
        ' Device ids must be unique. For ids A, B, A the check stops at the second A and names it.
        For Each device As DeviceRecord In appSetting.DeviceList
            If s.Contains(device.DeviceId) Then
                setMsg(True, "機器識別名が重複しています:" & device.DeviceId)
                Return False
            End If
            s.Add(device.DeviceId)
        Next

        Dim c As List(Of String()) = New List(Of String())
        Dim items() As System.Reflection.PropertyInfo
        Dim search() As String

        target = 0
        ' Each entry is a two-element array: index target (0) holds the device id and index col
        ' (1) holds the address text.
        col = 1 ' アドレスフィールド
        For Each dev As DeviceRecord In appSetting.DeviceList

            ' 基本情報
            items = dev.BasicInfoMapping.GetType().GetProperties()
            ' Reflection visits every public property of the mapping, so each one must convert
            ' with CInt.
            For Each item As System.Reflection.PropertyInfo In items

                Dim rowValue() As String
                ' New String(1) makes two elements, indexes 0 and 1.
                rowValue = New String(1) {}
                ' Each entry pairs the device name with an address. Addresses must be unique
                ' across all devices and across both the basic-info and message-value blocks.
                ' Values are compared as text, so device A's status at 5 and device B's message
                ' value at 5 clash. An unset (negative) address clashes with nothing.
                If CInt(item.GetValue(dev.BasicInfoMapping)) < 0 Then Continue For
                rowValue(target) = dev.DeviceId
                rowValue(col) = CStr(item.GetValue(dev.BasicInfoMapping))
                ' Only the address text is compared. For example, SeqNo 10 on device X and message
                ' value 10 on device Y fail, with X and Y named.
                search = c.Find(Function(ByVal element As String()) element(col) = rowValue(col))

                ' あった場合
                If IsNothing(search) = False Then
                    ' search(target) is the device that first used the address, and
                    ' rowValue(target) is the device now being checked.
                    setMsg(True, "重複があります:" & search(target) & "番目 " & rowValue(target) & "の " & rowValue(col))
                    Return False
                End If
                c.Add(rowValue)

            Next

            ' アドレス可変->固定
            For Each conv As MessageValueItem In dev.MessageValueMapping.CnvParamList
                Dim constRowValue() As String
                constRowValue = New String(1) {}
                ' Message-value rows with unset addresses are skipped, the same as basic-info
                ' fields.
                If conv.Address < 0 Then Continue For
                constRowValue(target) = dev.DeviceId
                constRowValue(col) = CStr(conv.Address)
                search = c.Find(Function(ByVal element As String()) element(col) = constRowValue(col))

                ' あった場合
                If IsNothing(search) = False Then
                    setMsg(True, "重複があります:" & search(target) & "番目 " & constRowValue(target) & "の " & constRowValue(col))
                    Return False
                End If
                c.Add(constRowValue)

            Next

        Next

        ' No empty name, duplicate id or address clash was found.
        Return True

    End Function
#End Region


#Region "リンク処理"
    ''' <summary>
    ''' [キャンセル]ダイアログを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' Edits to appSetting are dropped here. The caller receives Nothing and the cancel flag.
        RaiseEvent SaveHandler(Nothing, isNewGroup, True)
        Close()
    End Sub

    ''' <summary>
    ''' [メッセージ]メッセージ制御
    ''' </summary>
    ''' <param name="tf"></param>
    ''' <param name="msg"></param>
    Private Sub setMsg(ByVal tf As Boolean, ByVal msg As String)
        ' tf only sets visibility. The text is replaced either way.
        Me.ErrorLabel.Text = msg
        Me.ErrorLabel.Visible = tf
    End Sub

    ''' <summary>
    ''' [メッセージ]クリア
    ''' </summary>
    Private Sub clearMsg()
        ' Hides the label and clears its text.
        setMsg(False, String.Empty)
    End Sub

    ''' <summary>
    ''' [処理]ログにメッセージ出力する
    ''' </summary>
    ''' <param name="level">LevelEnum</param>
    ''' <param name="msg"></param>
    Private Sub commonOutputMessage(ByVal level As LogLevel, ByVal msg As String)

        ' The level is passed as its enum name, so LogLevel.ERROR is written as "ERROR".
        LogService.Write(level.ToString(), msg)

    End Sub

    ''' <summary>
    ''' [処理]編集ボタン押下時、デバイス設定を更新する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub EditDeviceButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditDeviceButton.Click
        ' Uses the same path as double-clicking a device row.
        openDeviceDetail()
    End Sub

    ''' <summary>
    ''' [処理]グリッドの中身がダブルクリックされたとき、デバイス設定を更新する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DeviceGrid_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DeviceGrid.CellDoubleClick
        openDeviceDetail()
    End Sub

    ''' <summary>
    ''' [処理]選択されているデバイスの詳細ダイアログを開く
    ''' </summary>
    Private Sub openDeviceDetail()

        clearMsg()

        ' Checks the grid selection, while the dialog below is built from selectedDevice, which
        ' the selection handler set.
        Dim rowIndex As Integer = Me.DeviceListGrid.GetSelectedRowIndex()
        If rowIndex < 0 Then
            setMsg(True, "デバイスを選択してください")
            Return
        End If

        If isDeviceChanged = True Then
            ' Flush edits into selectedDevice first, because the request below is built from it.
            updateSelectedDevice()
        End If

        ' Passes the name, start address and device. This is not a pending selection, so
        ' confirming it goes to updateDeviceFromDialog.
        Dim detailContainer As DeviceSelection = New DeviceSelection()
        detailContainer.SetName(selectedDevice.DeviceId)
        ' The dialog starts from the device's lowest mapped address.
        detailContainer.SetStartAddress(selectedDevice.GetLowestAddress())

        ' クローン
        Dim cloneStatusMapping As IDevice = selectedDevice.GetActualDevice()
        If IsNothing(cloneStatusMapping) Then
            detailContainer.SetDevice(Nothing)
        Else
            ' The dialog gets the result of Clone() rather than selectedDevice's own device, so it
            ' only changes selectedDevice through setDeviceFromDetailDialog.
            detailContainer.SetDevice(cloneStatusMapping.Clone())
        End If

        Dim dialog As SelectionDialog = New SelectionDialog(detailContainer)
        AddHandler dialog.SelectionConfirmed, AddressOf setDeviceFromDetailDialog
        ' In read-only mode the dialog can be opened for viewing but its confirmation is locked.
        dialog.SetConfirmLocked(isReadOnly)
        ' Runs setDeviceFromDetailDialog if the user confirms, then the dialog is disposed.
        dialog.ShowDialog()
        dialog.Dispose()

    End Sub

    ''' <summary>
    ''' [処理]詳細ダイアログの結果を反映する
    ''' </summary>
    ''' <param name="container"></param>
    Private Sub setDeviceFromDetailDialog(ByVal container As DeviceSelection)

        ' A pending request means a new device to add. Otherwise the dialog edited the device
        ' currently held in selectedDevice.
        If container.IsPending() = True Then
            ' The Add button's reset selection takes this branch.
            addDeviceFromDialog(container)
        Else
            updateDeviceFromDialog(container)
        End If

    End Sub
    ''' <summary>
    ''' [処理]デバイスの追加。
    ''' </summary>
    ''' <param name="container"></param>
    Private Sub addDeviceFromDialog(ByVal container As DeviceSelection)

        ' A confirmation without a device adds nothing to the list or the grid.
        If container.HasDevice() = False Then
            Return
        End If

        ' The model is appended first, then the grid, so the new last row matches the new last
        ' record.
        appSetting.AddDevice(container)

        ' Tableを更新
        Dim updateRow As DataGridViewRow = DeviceListGrid.CreateRow()
        updateRow.Cells(1).Value = container.GetName()
        DeviceListGrid.AddRow(updateRow)
        ' Selecting the new row runs the selection handler, which flushes the previous device's
        ' edits and draws the new one.
        DeviceListGrid.SelectLastRow()

        ' Numbers the new row and record, for example 5 in a list that had four.
        rearrangeSeq()

    End Sub
    ''' <summary>
    ''' [処理]デバイスの編集（自身）。
    ''' </summary>
    ''' <param name="container"></param>
    Private Sub updateDeviceFromDialog(ByVal container As DeviceSelection)

        ' 編集
        selectedDevice.Initialize(container)

        ' The device's name may have changed, so every list name is rewritten from DeviceList
        ' before the detail panel is redrawn from the updated record.
        refreshDeviceNames()
        ' デバイス詳細をリセット
        setValToForm()
        ' ステータス表示を更新
        deviceInfoLabels.ShowInfo(selectedDevice.GetActualDevice())

    End Sub
#End Region
End Class
