''' <summary>
''' Drives the settings editors as real forms: the gateway window with its groups and endpoints, the
''' group editor that hands its result back through SaveHandler, the DIP switch panel for each
''' model, and the device editor's input checks. Helpers build devices through the factory and
''' DeviceRecord.Create, put them in a group with a fixed name, login and interval, and open the
''' group editor with a handler that records each (group, isAdd, cancelled) triple. Each form is
''' shown and pumped before its controls are read, and a window opened by a click is driven by a
''' timer that ticks while it waits.
''' </summary>
Public Class SettingsEditorTests

    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' The device is made by the factory from its maker and model, and DeviceRecord.Create lays out
    ''' its addresses from the start register.
    ''' </summary>
    Private Shared Function NewDevice(name As String, maker As DeviceMaker.NameType, model As [Enum], startRegister As Integer) As DeviceRecord
        Dim request As New DeviceSelection()
        request.SetName(name)
        request.SetStartAddress(startRegister)
        request.SetDevice(ActualDeviceFactory.CreateActualDevice(maker, model))
        Return DeviceRecord.Create(request)
    End Function

    ''' <summary>
    ''' With no arguments the group has no devices, which the empty-name case relies on.
    ''' </summary>
    Private Shared Function NewGroup(ParamArray devices As DeviceRecord()) As DeviceGroup
        Dim group As New DeviceGroup() With {.Name = "Plant A", .Login = "login", .Password = "secret", .UpdateIntervalSec = 30}
        group.DeviceList.AddRange(devices)
        Return group
    End Function

    ''' <summary>
    ''' Opens the group editor on a group and collects what it hands back through SaveHandler.
    ''' </summary>
    Private Shared Function OpenGroupEditor(group As DeviceGroup, readOnlyMode As Boolean, handedBack As List(Of Object())) As DeviceConfigForm
        ' The handler is attached before the form loads, so no hand-back is missed; each triple is
        ' stored as an Object array in the order the event passes its values.
        Dim editor As New DeviceConfigForm()
        AddHandler editor.SaveHandler, Sub(g, isAdd, cancelled) handedBack.Add(New Object() {g, isAdd, cancelled})
        editor.LoadConfig(group, False, readOnlyMode)
        editor.Show()
        Application.DoEvents()
        Return editor
    End Function

    ''' <summary>
    ''' Searches depth-first by button text, for buttons that the tests reach by caption, and
    ''' returns Nothing when no button matches.
    ''' </summary>
    Private Shared Function ByCaption(parent As Control, caption As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text = caption Then Return CType(child, Button)
            Dim found As Button = ByCaption(child, caption)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' Job 2: the gateway editor's add opens the group editor, and its Save puts the group in the list.
    <Fact>
    Public Sub GatewayEditorAddsTheGroupTheGroupEditorHandsBack()
        ' The tick keeps looking for the group editor after the add button has opened it, and
        ' stops the timer before acting, so the editor is filled in and saved once.
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    If TypeOf open Is DeviceConfigForm Then
                        timer.Stop()
                        Find(Of TextBox)(open, "NameTextBox").Text = "Line 1"
                        Find(Of Button)(open, "SaveButton").PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        Using form As New ModbusGroupsForm()
            form.SetReadOnly(False)
            form.Show()
            Application.DoEvents()
            Dim grid As DataGridView = Find(Of DataGridView)(form, "DataGridView1")
            Dim rowsBefore As Integer = grid.RowCount
            timer.Start()
            ByCaption(form, "追加").PerformClick()
            timer.Dispose()

            Assert.Equal(rowsBefore + 1, grid.RowCount)
            Assert.Equal("Line 1", grid.Rows(rowsBefore).Cells(0).Value)
            Assert.Equal("10 秒", grid.Rows(rowsBefore).Cells(1).Value)
            ' The licence device-count check runs after each change and Save follows it (the
            ' hidden maximum refuses here, so the status shows its message).
            Dim message As String = String.Empty
            ' The expected state is computed from the licence check itself instead of being fixed,
            ' so the test holds whichever way the check answers.
            Dim allowed As Boolean = LicenseGuard.CanAddDevices(0, message)
            Assert.Equal(allowed, ByCaption(form, "保存").Enabled)
            If Not allowed Then Assert.Equal(message, Find(Of Label)(form, "loglabel").Text)

            ' 削除 removes the selected group, and 閉じる closes the window.
            grid.CurrentCell = grid.Rows(rowsBefore).Cells(0)
            ' The new row was made current just above, so it is the group that 削除 removes.
            ByCaption(form, "削除").PerformClick()
            Assert.Equal(rowsBefore, grid.RowCount)
            ByCaption(form, "閉じる").PerformClick()
            Assert.False(form.Visible)
        End Using
    End Sub

    ' Job 2: read-only mode leaves only viewing, and the group editor opened from it cannot save.
    <Fact>
    Public Sub ReadOnlyModeIsHandedOnToTheGroupEditorAndPanels()
        Using form As New ModbusGroupsForm()
            ' The read-only flag is set before Show, so the controls come up already locked.
            form.SetReadOnly(True)
            form.Show()
            Application.DoEvents()
            Assert.True(Find(Of Button)(form, "OK_Button").Enabled)
            For Each name In {"btn_remove_modbus", "btn_add_modbus", "btn_modbus_up", "btn_modbus_down", "btn_remove_group"}
                Assert.False(Find(Of Button)(form, name).Enabled, name)
            Next
            Assert.False(Find(Of TextBox)(form, "TextBox_ipaddress").Enabled)
            form.Close()
        End Using

        Dim handedBack As New List(Of Object())
        ' The True argument opens the editor read-only, yet its device edit button stays enabled.
        Using editor = OpenGroupEditor(NewGroup(NewDevice("door-1", DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU101S, 30001)), True, handedBack)
            Assert.False(Find(Of Button)(editor, "SaveButton").Enabled)
            Assert.False(Find(Of Button)(editor, "AddDeviceButton").Enabled)
            Assert.False(Find(Of TextBox)(editor, "NameTextBox").Enabled)
            Assert.True(Find(Of Button)(editor, "EditDeviceButton").Enabled)
            editor.Close()
        End Using

        Dim panel As New TelvatoDipSwitchPanel()
        ' The panel is locked before it receives a device, and its switches stay disabled after
        ' SetDevice(Nothing).
        CType(panel, ILocatable).SetLocked(True)
        CType(panel, ILocatable).SetDevice(Nothing)
        Assert.False(Find(Of CheckBox)(panel, "Switch1CheckBox").Enabled)
    End Sub

    ' Job 3: the group editor shows the devices and their addresses, and Save hands back the edits.
    <Fact>
    Public Sub GroupEditorHandsTheEditedGroupBackOnSaveAndNothingOnCancel()
        ' door-1 takes 30001 to 30008 and room-th starts at 30101, so the two do not overlap.
        Dim door = NewDevice("door-1", DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU101S, 30001)
        Dim room = NewDevice("room-th", DeviceMaker.NameType.Telvato, TelvatoModelNumber.SGTHA, 30101)
        Dim handedBack As New List(Of Object())
        Using editor = OpenGroupEditor(NewGroup(door, room), False, handedBack)
            Dim devices = Find(Of DataGridView)(editor, "DeviceGrid")
            ' The grid is indexed as (column, row): column 0 holds the 1-based position as text
            ' and column 1 holds the device name.
            Assert.Equal({"1", "door-1", "2", "room-th"}, {CStr(devices(0, 0).Value), CStr(devices(1, 0).Value), CStr(devices(0, 1).Value), CStr(devices(1, 1).Value)})
            Dim basicInfo = Find(Of DataGridView)(editor, "BasicInfoGrid")
            ' The first device is selected, so the basic grid shows its eight registers, and row 7
            ' shows its last address, 30001 + 7 = 30008.
            Assert.Equal(8, basicInfo.RowCount)
            Assert.Equal(30008, basicInfo(1, 7).Value)
            Dim texts = door.GetActualDevice().CreateTextInfo()
            ' The two summary labels show parts one and four of the selected device's text info.
            Assert.Equal(texts.GetPartOne(), Find(Of Label)(editor, "SummaryLabel1").Text)
            Assert.Equal(texts.GetPartFour(), Find(Of Label)(editor, "SummaryLabel2").Text)

            Find(Of TextBox)(editor, "NameTextBox").Text = "Plant B"
            ' door-1 moves down and stays selected, so the grid shows its addresses.
            Find(Of Button)(editor, "MoveDownButton").PerformClick()
            Assert.Equal({"1", "room-th", "2", "door-1"}, {CStr(devices(0, 0).Value), CStr(devices(1, 0).Value), CStr(devices(0, 1).Value), CStr(devices(1, 1).Value)})
            ' The edited address cell is in column 1, the only editable column of this grid, and
            ' Save reads it back into door-1's basic mapping.
            basicInfo(1, 0).Value = "30050"
            ' Two addresses left unset do not clash with each other.
            basicInfo(1, 1).Value = ""
            basicInfo(1, 2).Value = ""
            ' Save hands the edited group back once, as an edit that was not cancelled.
            Find(Of Button)(editor, "SaveButton").PerformClick()
        End Using

        Assert.Single(handedBack)
        Dim group = CType(handedBack(0)(0), DeviceGroup)
        Assert.False(CBool(handedBack(0)(1)) OrElse CBool(handedBack(0)(2)))
        Assert.Equal("Plant B", group.Name)
        Assert.Equal({"room-th", "door-1"}, group.DeviceList.Select(Function(d) d.DeviceId))
        ' door-1 is now the second device and keeps the edited 30050 as its SeqNo, while a cleared
        ' cell reads back as -1, the value for no address.
        Assert.Equal(30050, group.DeviceList(1).BasicInfoMapping.SeqNo)
        Assert.Equal(-1, group.DeviceList(1).BasicInfoMapping.ReceiveMonth)

        handedBack.Clear()
        ' Cancelling also raises the handler once, so the caller learns that the editor closed.
        Using editor = OpenGroupEditor(NewGroup(door), False, handedBack)
            Find(Of Button)(editor, "CancelButton").PerformClick()
        End Using
        Dim cancelled = handedBack.Single()
        Assert.True(cancelled(0) Is Nothing AndAlso Not CBool(cancelled(1)) AndAlso CBool(cancelled(2)))
    End Sub

    ' Job 4: each model's panel edits its device; its switches change the settings and the texts.
    <Fact>
    Public Sub DevicePanelSwitchesChangeTheDeviceAndItsTexts()
        Dim aiPanel As New AlvaroAiDipSwitchPanel()
        ' A device from the factory is given to the panel and read back through the same
        ' ILocatable interface.
        CType(aiPanel, ILocatable).SetDevice(ActualDeviceFactory.CreateActualDevice(DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU201S))
        Dim ai = CType(CType(aiPanel, ILocatable).GetDevice(), AlvaroAiDevice)
        Dim lamp = Find(Of CheckBox)(aiPanel, "LampCheckBox")
        Dim lampText = Find(Of Label)(aiPanel, "LampValueLabel")
        Dim textBefore As String = lampText.Text
        ' Toggling the box writes switch 2 at once and refreshes the lamp text, which must match
        ' what the text builder produces for the device.
        lamp.Checked = Not lamp.Checked
        Assert.Equal(lamp.Checked, ai.GetDipSwitchValue().Switch2)
        Assert.NotEqual(textBefore, lampText.Text)
        Assert.Equal(New AlvaroAiTextInfoBuilder(ai).GetLampText(), lampText.Text)

        Dim thPanel As New TelvatoDipSwitchPanel()
        ' Given Nothing, the panel supplies a default device of its own model, as the cast below
        ' shows.
        CType(thPanel, ILocatable).SetDevice(Nothing)
        Dim th = CType(CType(thPanel, ILocatable).GetDevice(), TelvatoTempHumDevice)
        Dim switch1 = Find(Of CheckBox)(thPanel, "Switch1CheckBox")
        Dim intervalText = Find(Of Label)(thPanel, "IntervalValueLabel")
        textBefore = intervalText.Text
        switch1.Checked = Not switch1.Checked
        Assert.Equal(switch1.Checked, th.GetDipSwitchValue().GetSwitch1())
        Assert.NotEqual(textBefore, intervalText.Text)
        Assert.Equal(New TelvatoTextInfoBuilder(th).GetSendIntervalText(), intervalText.Text)

        Dim diPanel As New AlvaroDiDipSwitchPanel()
        CType(diPanel, ILocatable).SetDevice(Nothing)
        Dim di = CType(CType(diPanel, ILocatable).GetDevice(), AlvaroDiDevice)
        ' CheckBox4 drives switch 4, which is the watchdog switch in the default alarm mode.
        Dim watchDog = Find(Of CheckBox)(diPanel, "CheckBox4")
        watchDog.Checked = Not watchDog.Checked
        Assert.Equal(watchDog.Checked, di.GetDipSwitchValue().GetSwitch4())
    End Sub

    ' Job 5: each grid shows the columns its caller defines, editable only where edits are read back.
    <Fact>
    Public Sub GridsShowTheirCallersColumnsEditableWhereEditsAreReadBack()
        Using form As New ModbusGroupsForm()
            form.Show()
            Application.DoEvents()
            Dim groups = Find(Of DataGridView)(form, "DataGridView1")
            Assert.Equal({"グループ名", "更新周期", "デバイス数"}, groups.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            Assert.True(groups.Columns.Cast(Of DataGridViewColumn).All(Function(c) c.ReadOnly))
            form.Close()
        End Using

        Dim handedBack As New List(Of Object())
        Using editor = OpenGroupEditor(NewGroup(NewDevice("tank", DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU201S, 30001)), False, handedBack)
            ' Returns the ReadOnly flag of each column of the named grid, in column order.
            Dim readOnlyFlags = Function(name As String) Find(Of DataGridView)(editor, name).Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.ReadOnly)
            Assert.Equal({True, True}, readOnlyFlags("DeviceGrid"))
            ' Only the address column of the basic grid and both columns of the value grid accept
            ' typing.
            Assert.Equal({True, False}, readOnlyFlags("BasicInfoGrid"))
            Assert.Equal({False, False}, readOnlyFlags("MessageValueGrid"))
            Assert.Equal({"Memo", "Address"}, Find(Of DataGridView)(editor, "MessageValueGrid").Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            editor.Close()
        End Using
    End Sub

    ' The checks behind the editors: group name, device names, addresses, start register and port.
    <Fact>
    Public Sub EditorsRefuseEmptyNameDuplicatesAndOutOfRangeInput()
        Dim handedBack As New List(Of Object())
        ' The three cases are a device-less group whose name is then cleared, two devices both
        ' named "dev", and device b starting at 30005, inside a's block from 30001 to 30008, which
        ' is reported at 30005.
        Dim cases As New List(Of Tuple(Of DeviceGroup, String)) From {
            Tuple.Create(NewGroup(), "名前を設定してください"),
            Tuple.Create(NewGroup(NewDevice("dev", DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU101S, 30001),
                                  NewDevice("dev", DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU101S, 30101)), "機器識別名が重複しています:dev"),
            Tuple.Create(NewGroup(NewDevice("a", DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU101S, 30001),
                                  NewDevice("b", DeviceMaker.NameType.Telvato, TelvatoModelNumber.SGTHA, 30005)), "重複があります:a番目 bの 30005")}
        For Each c In cases
            Using editor = OpenGroupEditor(c.Item1, False, handedBack)
                ' Only the device-less case clears the name, so it fails on the name alone.
                If c.Item1.DeviceList.Count = 0 Then Find(Of TextBox)(editor, "NameTextBox").Text = String.Empty
                Find(Of Button)(editor, "SaveButton").PerformClick()
                Assert.Equal(c.Item2, Find(Of Label)(editor, "ErrorLabel").Text)
                editor.Close()
            End Using
        Next
        ' A refused Save hands nothing back.
        Assert.Empty(handedBack)

        Using form As New Form(), maker As New ComboBox(), model As New ComboBox(), id As New TextBox(), start As New TextBox(), placeHolder As New Button(), message As New Label()
            ' The device editor is built from plain controls, so its checks run without a form of
            ' its own.
            Dim editor As New DeviceEditor(form, maker, model, id, start, placeHolder, message, New DeviceSelection())
            ' The expected range message is formatted from the same resource with the bounds 30001
            ' and 39999.
            Dim rangeMessage As String = String.Format(StringResolver.GetString(-1407427411), 30001, 39999)
            id.Text = "dev"
            ' A value one below the range, one above it, and an empty box all give the same range
            ' message.
            For Each value In {"30000", "40000", String.Empty}
                message.Text = String.Empty
                start.Text = value
                Assert.False(editor.TryBuildConfig(Nothing, Nothing))
                Assert.Equal(rangeMessage, message.Text)
            Next
            ' Both bounds pass the range check and leave the message empty.
            For Each value In {"30001", "39999"}
                message.Text = String.Empty
                start.Text = value
                editor.TryBuildConfig(Nothing, Nothing)
                Assert.Equal(String.Empty, message.Text)
            Next
        End Using

        Using form As New ModbusGroupsForm()
            form.Show()
            Application.DoEvents()
            ' The port box is the one named TextBox_ipaddress.
            Find(Of TextBox)(form, "TextBox_ipaddress").Text = "abc"
            ' A port that is not a number makes the read return Nothing and show its message in
            ' the status label.
            Assert.Null(form.ReadDeviceFromInputs())
            Assert.Equal("ポート番号が正しくありません。", Find(Of Label)(form, "loglabel").Text)
            form.Close()
        End Using
    End Sub

End Class
