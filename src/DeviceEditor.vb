''' <summary>
''' Drives a device-setting form: binds makers, rebinds the model list for the chosen maker, shows
''' one panel for the selected device and turns the inputs into a DeviceSelection. Initialize must
''' follow construction; it fills the text boxes, binds makers, restores maker then model from the
''' request, shows that device's panel, and only then sets IsFormStart so later combo changes build
''' panels. Panels are built from the current combo selection, cached by device id string and placed
''' at the value button's location. TryBuildConfig requires a name and a start number from 30001 to
''' 39999.
''' </summary>
Public NotInheritable Class DeviceEditor
    Private OwnerForm As Form
    Private MakerComboBox As ComboBox
    Private ModelComboBox As ComboBox
    Private IdTextbox As TextBox
    Private StartAddressTextBox As TextBox
    Private GetValueButton As Button

    Private ErrorDisplay As StatusDisplay

    Private PanelCache As Dictionary(Of String, ILocatable)

    ''' <summary>
    ''' 現在表示されている機器パネル
    ''' </summary>
    Private CurrentPanel As ILocatable

    Private CurrentSelection As DeviceSelection

    ''' <summary>
    ''' 読み取り専用の場合 True
    ''' </summary>
    Private IsReadOnly As Boolean

    Private IsFormStart As Boolean


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="aForm"></param>
    ''' <param name="aMakerComboBox"></param>
    ''' <param name="aModelComboBox"></param>
    ''' <param name="aIdTextBox"></param>
    ''' <param name="aStartAddressTextBox"></param>
    ''' <param name="aGetValueButton"></param>
    ''' <param name="aFocusLabel"></param>
    ''' <param name="aRequest"></param>
    Public Sub New(ByRef aForm As Form,
                   ByRef aMakerComboBox As ComboBox,
                   ByRef aModelComboBox As ComboBox,
                   ByRef aIdTextBox As TextBox,
                   ByRef aStartAddressTextBox As TextBox,
                   ByRef aGetValueButton As Button,
                   ByRef aFocusLabel As Label,
                   aRequest As DeviceSelection)
        IsReadOnly = False
        IsFormStart = False

        OwnerForm = aForm
        MakerComboBox = aMakerComboBox
        ModelComboBox = aModelComboBox
        IdTextbox = aIdTextBox
        StartAddressTextBox = aStartAddressTextBox
        ErrorDisplay = New StatusDisplay(aFocusLabel)
        PanelCache = New Dictionary(Of String, ILocatable)
        GetValueButton = aGetValueButton

        CurrentSelection = aRequest

    End Sub

    ''' <summary>
    ''' フォームを読み取り専用にする場合 True
    ''' </summary>
    ''' <param name="aIsLocked"></param>
    Public Sub SetReadOnly(aIsLocked As Boolean)
        IsReadOnly = aIsLocked

    End Sub

    ''' <summary>
    ''' フォーム初期化処理
    ''' </summary>
    Public Sub Initialize()
        SetDisplayValueByLoad()

        LoadMakers()

        'デバイスメーカーコンボボックスを更新
        UpdateModelComboBox()

        SetDisplayNameByBackup()

        SetFormEnabled(True)

    End Sub

    ''' <summary>
    ''' 現在有効な設定値を画面に反映する
    ''' </summary>
    Private Sub SetDisplayValueByLoad()
        IdTextbox.Text = CurrentSelection.GetNameOrEmpty()

        StartAddressTextBox.Text = CurrentSelection.GetStartAddressText()

    End Sub

    ''' <summary>
    ''' Maker リストを作成
    ''' </summary>
    Public Sub LoadMakers()
        ModelComboBox.Enabled = False

        Dim lMakersList As List(Of DeviceMaker) = DeviceMaker.GetAllMakerList()
        If lMakersList.Count = 0 Then
            Return

        End If

        With MakerComboBox
            .DataSource = New BindingSource(lMakersList, Nothing)
            .DisplayMember = StringResolver.GetString(-1407427117)
            .ValueMember = StringResolver.GetString(-1407427288)
            .Enabled = True

            AddHandler .SelectedIndexChanged,
            Sub()
                UpdateModelComboBox()

            End Sub

        End With

    End Sub

    ''' <summary>
    ''' メーカーに応じて表示されている操作対象の機器名一覧を変更するときのイベントで実施する処理
    ''' </summary>
    Private Sub UpdateModelComboBox()
        Dim lMakerDevice As DeviceMaker = CType(MakerComboBox.SelectedItem, DeviceMaker)
        RemoveHandler ModelComboBox.SelectedIndexChanged, AddressOf OnDeviceModelChanged
        If lMakerDevice.TypeValue = DeviceMaker.NameType.Alvaro Then
            'OPTEXの場合

            Dim lOpModelList As List(Of AlvaroDeviceInfo) = AlvaroDeviceCatalog.GetAllDevices()
            With ModelComboBox
                .DataSource = New BindingSource(lOpModelList, Nothing)
                .DisplayMember = StringResolver.GetString(-1407427272)
                .ValueMember = StringResolver.GetString(-1407427319)
                .Enabled = True

                ' This handler is removed at the top of this method first, so it is attached once
                ' however often the maker is switched.
                AddHandler .SelectedIndexChanged, AddressOf OnDeviceModelChanged

            End With

        ElseIf lMakerDevice.TypeValue = DeviceMaker.NameType.Telvato Then
            'マスプロの場合

            Dim lTelvatoModelList As List(Of TelvatoDeviceInfo) = TelvatoDeviceCatalog.GetTelvatoDevices()
            With ModelComboBox
                .DataSource = New BindingSource(lTelvatoModelList, Nothing)
                .DisplayMember = StringResolver.GetString(-1407427272)
                .ValueMember = StringResolver.GetString(-1407427319)
                .Enabled = True

                AddHandler .SelectedIndexChanged, AddressOf OnDeviceModelChanged

            End With

        Else
            '選択できるものがない場合
            ModelComboBox.DataSource = Nothing
            ModelComboBox.Enabled = False
            RemoveHandler ModelComboBox.SelectedIndexChanged, AddressOf OnDeviceModelChanged

        End If

        SetActualModelItem()

    End Sub

    ''' <summary>
    ''' 操作対象の機器が変更された場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="args"></param>
    Private Sub OnDeviceModelChanged(sender As Object, args As EventArgs)
        SetActualModelItem()

    End Sub

    ''' <summary>
    ''' 機種に応じ、操作対象の機器をセットする
    ''' </summary>
    Private Sub SetActualModelItem()
        If Not IsFormStart Then
            Return

        End If

        ShowDevicePanel(CreateSelectedDevice())

    End Sub

    ''' <summary>
    ''' 登録済みの機器を画面に復元する
    ''' </summary>
    Private Sub SetDisplayNameByBackup()
        SelectMakerByRequest()
        SelectModelByRequest()

        Dim lDevice As IDevice = Nothing
        If CurrentSelection.HasDevice() Then
            lDevice = CurrentSelection.GetDevice()

        Else
            lDevice = CreateSelectedDevice()

        End If

        ShowDevicePanel(lDevice)

        IsFormStart = True

    End Sub

    ''' <summary>
    ''' デバイス選択関係要素の有効・無効を切り替える
    ''' 読み取り専用の場合はかならず無効
    ''' </summary>
    Private Sub SetFormEnabled(aIsEnabled As Boolean)
        Dim lIsEnabled As Boolean = aIsEnabled
        If IsReadOnly Then
            lIsEnabled = False

        End If

        MakerComboBox.Enabled = lIsEnabled

        ModelComboBox.Enabled = lIsEnabled

        IdTextbox.Enabled = lIsEnabled

        StartAddressTextBox.Enabled = lIsEnabled

    End Sub

    ''' <summary>
    ''' 選択されているメーカー・機種の機器を生成する
    ''' </summary>
    ''' <returns></returns>
    Private Function CreateSelectedDevice() As IDevice
        Dim lMaker As [Enum] = CType(MakerComboBox.SelectedValue, [Enum])
        Dim lModel As [Enum] = CType(ModelComboBox.SelectedValue, [Enum])

        Return ActualDeviceFactory.CreateActualDevice(CType(CInt(CObj(lMaker)), DeviceMaker.NameType), lModel)
    End Function

    ''' <summary>
    ''' 機器に対応するパネルを表示する
    ''' </summary>
    ''' <param name="aDevice"></param>
    Public Sub ShowDevicePanel(aDevice As IDevice)
        Dim lKey As String
        Dim lNewPanel, lPanel As ILocatable
        If IsNothing(aDevice) Then
            Return

        End If

        lKey = aDevice.GetIdString()
        If Not PanelCache.ContainsKey(lKey) Then
            lNewPanel = CreatePanel()
            If IsNothing(lNewPanel) Then
                Return

            End If

            lNewPanel.SetDevice(aDevice)
            PanelCache.Add(lKey, lNewPanel)

        End If

        lPanel = PanelCache(lKey)
        ' Only one panel is on the form at a time. The removed panel stays in PanelCache and is not
        ' disposed here.
        If Not IsNothing(CurrentPanel) Then
            OwnerForm.Controls.Remove(CType(CurrentPanel, Control))

        End If

        CurrentPanel = lPanel
        OwnerForm.Controls.Add(CType(CurrentPanel, Control))

    End Sub

    ''' <summary>
    ''' メーカーに応じたパネルを生成する
    ''' </summary>
    ''' <returns></returns>
    Private Function CreatePanel() As ILocatable
        Dim lMaker As DeviceMaker = CType(MakerComboBox.SelectedItem, DeviceMaker)
        Select Case lMaker.TypeValue
            Case DeviceMaker.NameType.Alvaro
                Return CreateAlvaroPanel()

            Case DeviceMaker.NameType.Telvato
                Return CreateTelvatoPanel()

            Case DeviceMaker.NameType.Etc
                Return CreateEtcPanel()

            Case Else
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' OPTEX機種のパネルを生成する
    ''' </summary>
    ''' <returns></returns>
    Private Function CreateAlvaroPanel() As ILocatable
        Dim lValue As [Enum] = CType(ModelComboBox.SelectedValue, [Enum])
        Dim lModel As AlvaroModelNumber
        Dim lPanel As ILocatable
        If IsNothing(lValue) Then
            Return Nothing

        End If

        lModel = CType(CObj(lValue), AlvaroModelNumber)
        Select Case lModel
            Case AlvaroModelNumber.OWU101S
                lPanel = New AlvaroDiDipSwitchPanel()

            Case AlvaroModelNumber.OWU102S
                lPanel = New AlvaroDiDipSwitchPanel()

            Case AlvaroModelNumber.OWU201S
                lPanel = New AlvaroAiDipSwitchPanel()

            Case Else
                Return Nothing

        End Select

        lPanel.SetLocked(IsReadOnly)
        lPanel.SetLocation(GetValueButton.Location)

        Return lPanel
    End Function

    ''' <summary>
    ''' マスプロ機種のパネルを生成する
    ''' </summary>
    ''' <returns></returns>
    Private Function CreateTelvatoPanel() As ILocatable
        Dim lValue As [Enum] = CType(ModelComboBox.SelectedValue, [Enum])
        Dim lModel As TelvatoModelNumber
        Dim lPanel As ILocatable
        If IsNothing(lValue) Then
            Return Nothing

        End If

        lModel = CType(CObj(lValue), TelvatoModelNumber)
        Select Case lModel
            Case TelvatoModelNumber.SGTHA
                lPanel = New TelvatoDipSwitchPanel()

            Case TelvatoModelNumber.SGTHACO2
                lPanel = New TelvatoDipSwitchPanel()

            Case Else
                Return Nothing

        End Select

        lPanel.SetLocked(IsReadOnly)
        lPanel.SetLocation(GetValueButton.Location)

        Return lPanel
    End Function

    ''' <summary>
    ''' その他機器のパネルを生成する
    ''' </summary>
    ''' <returns></returns>
    Private Function CreateEtcPanel() As ILocatable
        Dim lPanel As New EtcDevicePanel()
        lPanel.Location = GetValueButton.Location

        Return lPanel
    End Function

    ''' <summary>
    ''' 登録済みの機器のメーカーを選択
    ''' </summary>
    Private Sub SelectMakerByRequest()
        If CurrentSelection.HasDevice() Then
            Dim lMaker As DeviceMaker.NameType = CurrentSelection.GetDevice().Maker
            MakerComboBox.SelectedValue = lMaker

        Else
            MakerComboBox.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' 登録済みの機器の機種を選択
    ''' </summary>
    Private Sub SelectModelByRequest()
        If CurrentSelection.HasDevice() Then
            Dim lModel As [Enum] = CurrentSelection.GetDevice().GetModelNumber()
            ModelComboBox.SelectedValue = lModel

        Else
            ModelComboBox.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' 入力内容から登録データを作成する
    ''' </summary>
    ''' <param name="aRequest"></param>
    ''' <param name="aErrorMessage"></param>
    ''' <returns></returns>
    Public Function TryBuildConfig(ByRef aRequest As DeviceSelection, ByRef aErrorMessage As String) As Boolean
        If Not IsValidInput() Then
            Return False

        End If

        If IsNothing(CurrentPanel) Then
            Return False

        End If

        aRequest = New DeviceSelection()
        With aRequest
            .SetName(IdTextbox.Text)
            .SetStartAddress(GetStartAddress())
            .SetDevice(CurrentPanel.GetDevice())
        End With

        If CurrentSelection.IsPending() Then
            aRequest.Reset()

        End If

        Return True
    End Function

    ''' <summary>
    ''' 入力値の検証
    ''' </summary>
    ''' <returns></returns>
    Private Function IsValidInput() As Boolean
        Dim lStartAddress As Integer
        Dim lText As String
        If IdTextbox.Text = String.Empty Then
            ErrorDisplay.ShowError(StringResolver.GetString(-1407427305))
            Return False

        End If

        lText = StartAddressTextBox.Text
        ' An empty text skips parsing and leaves lStartAddress at 0, which fails the range check
        ' below. The number is therefore required in practice.
        If Not lText.Equals(String.Empty) Then
            If Not Integer.TryParse(lText, lStartAddress) Then
                ErrorDisplay.ShowError(StringResolver.GetString(-1407427210))
                Return False

            End If

        End If

        If lStartAddress < 30001 Then
            ErrorDisplay.ShowError(GetRangeMessage())
            Return False

        ElseIf lStartAddress > 39999 Then
            ErrorDisplay.ShowError(GetRangeMessage())
            Return False

        End If

        Return True
    End Function

    Private Function GetRangeMessage() As String
        Return String.Format(StringResolver.GetString(-1407427411), 30001, 39999)
    End Function

    ''' <summary>
    ''' 入力されている番号を返す (未入力・不正の場合は -1)
    ''' </summary>
    ''' <returns></returns>
    Private Function GetStartAddress() As Integer
        Dim lText As String = StartAddressTextBox.Text
        If lText.Equals(String.Empty) Then
            Return -1

        End If

        Dim lValue As Integer
        If Not Integer.TryParse(lText, lValue) Then
            Return -1

        End If

        Return lValue
    End Function

End Class
