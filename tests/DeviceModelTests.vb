Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Checks the device model without any window: saving and reopening a settings file through
''' DocumentManager, draft and event handling, list validation, DIP switch mapping in both
''' directions, register address layout, and how the device factory handles bad input.
''' </summary>
Public Class DeviceModelTests

    ''' <summary>
    ''' Packs the three values a DeviceSelection needs and adds it to the group; it returns the
    ''' device it was given, so the caller can cast it to its concrete class and set model-specific
    ''' options.
    ''' </summary>
    Private Shared Function AddDevice(group As DeviceGroup, name As String, device As IDevice, startAddress As Integer) As IDevice
        Dim request As New DeviceSelection()
        request.SetName(name)
        request.SetDevice(device)
        request.SetStartAddress(startAddress)
        group.AddDevice(request)
        Return device
    End Function

    ''' <summary>
    ''' Each call makes a new folder under the temp directory, named with a GUID in "N" form (32 hex
    ''' digits, no hyphens), so repeated runs do not share a file; only the folder is created, and
    ''' each test deletes the whole folder when done.
    ''' </summary>
    Private Shared Function NewFilePath() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "DeviceModelTests_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return IO.Path.Combine(folder, "settings.jcfg")
    End Function

    <Fact>
    Public Sub SettingsFileSavedAndOpenedHoldsGroupsDevicesAndEndpoint()
        Dim config As New DeviceConfig()
        Dim first As DeviceGroup = config.CreateGroup()
        first.Name = "Warehouse"
        first.Login = "user"
        first.Password = "secret"
        first.UpdateIntervalSec = 30
        ' The CType throws if the factory returns any other class, so this line also checks the
        ' model-to-class mapping; this device takes 30001 to 30008 for its eight basic registers
        ' and has no value registers.
        Dim di = CType(AddDevice(first, "DI-1", ActualDeviceFactory.CreateActualDevice(DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU102S), 30001), AlvaroDiDevice)
        di.Mode = AlvaroDiDeviceSettings.Mode.Pulse
        di.SendInterval = AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour6
        ' Starting at 30011 leaves room after the first device: eight basic registers from 30011
        ' to 30018, then four value registers from 30019 to 30022, following the layout checked in
        ' the address test below.
        Dim ai = CType(AddDevice(first, "AI-1", ActualDeviceFactory.CreateActualDevice(DeviceMaker.NameType.Alvaro, AlvaroModelNumber.OWU201S), 30011), AlvaroAiDevice)
        ai.SendType = AlvaroAiDeviceSettings.SendType.Ack
        ai.LampType = AlvaroAiDeviceSettings.LampType.Non
        config.AddGroup(first)
        Dim second As DeviceGroup = config.CreateGroup()
        second.Name = "Office"
        Dim th = CType(AddDevice(second, "TH-1", ActualDeviceFactory.CreateActualDevice(DeviceMaker.NameType.Telvato, TelvatoModelNumber.SGTHACO2), 30101), TelvatoTempHumDevice)
        th.SendInterval = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour2
        AddDevice(second, "ETC-1", ActualDeviceFactory.CreateEtcDevice(), -1)
        config.AddGroup(second)
        config.SetModbusList(ModbusEndpoint.Create("127.0.0.1", 1502))

        ' The gateway editor saves to the draft; File > Save writes the draft to the current file.
        Dim path As String = NewFilePath()
        ' The message is also passed as the assertion text, so a failed call shows its own reason.
        Dim message As String = String.Empty
        Dim cancelled As Boolean = False
        ' The current path has to be set before TrySave, because it is where the draft is written.
        DocumentManager.SetCurrentPath(path)
        Assert.True(DocumentManager.SaveDraft(config))
        Assert.True(DocumentManager.TrySave(message, True, cancelled), message)
        Assert.False(cancelled)

        ' File > New, then File > Open registers the file again.
        DocumentManager.ResetDocument()
        ' ResetDocument leaves the current path empty, so it must be set again before reading.
        DocumentManager.SetCurrentPath(path)
        Dim loaded As DeviceConfig = Nothing
        ' The save discarded the draft, so this read comes from the file just written.
        Assert.True(DocumentManager.TryReadSettings(message, loaded), message)

        ' Each device must come back as its concrete class and in its original position, so the
        ' stored maker and model lead the factory to the same class.
        Assert.IsType(Of AlvaroDiDevice)(loaded.GroupList(0).DeviceList(0).GetActualDevice())
        Assert.IsType(Of AlvaroAiDevice)(loaded.GroupList(0).DeviceList(1).GetActualDevice())
        Assert.IsType(Of TelvatoTempHumDevice)(loaded.GroupList(1).DeviceList(0).GetActualDevice())
        Assert.IsType(Of EtcDevice)(loaded.GroupList(1).DeviceList(1).GetActualDevice())
        ' Comparing the two serialised forms covers every serialised property at once, including
        ' device modes, intervals, group login fields and the endpoint, without listing them.
        Assert.Equal(JsonConvert.SerializeObject(config), JsonConvert.SerializeObject(loaded))

        ' DocumentManager keeps its state in shared members, so resetting it stops later tests
        ' from starting with a path into the deleted folder.
        DocumentManager.ResetDocument()
        IO.Directory.Delete(IO.Path.GetDirectoryName(path), True)
    End Sub

    <Fact>
    Public Sub DraftTakesPrecedenceUntilSavedAndStateChangedTellsPathChanges()
        ' Records the flag passed with each StateChanged event; the delegate is kept in a variable
        ' so the same instance can be removed in the Finally block, because the event is shared
        ' and would otherwise outlive the test.
        Dim seen As New List(Of Boolean)
        Dim handler As DocumentManager.StateChangedHandler = Sub(isReg As Boolean) seen.Add(isReg)
        AddHandler DocumentManager.StateChanged, handler
        Try
            Dim path As String = NewFilePath()
            Dim message As String = String.Empty
            Dim cancelled As Boolean = False
            Dim onFile As New DeviceConfig()
            onFile.AddGroup(New DeviceGroup() With {.Name = "OnFile"})
            DocumentManager.SetCurrentPath(path)
            DocumentManager.SaveDraft(onFile)
            DocumentManager.TrySave(message, True, cancelled)
            ' Right after a save there is no pending draft, and IsTemporary then reports True.
            Assert.True(DocumentManager.IsTemporary())

            ' A draft is read instead of the current file, and marks the settings unsaved.
            Dim draft As New DeviceConfig()
            draft.AddGroup(New DeviceGroup() With {.Name = "Draft"})
            ' Clearing here limits the recorded events to those raised between the draft save and
            ' the file save.
            seen.Clear()
            Assert.True(DocumentManager.SaveDraft(draft))
            Assert.False(DocumentManager.IsTemporary())
            Dim loaded As DeviceConfig = Nothing
            Assert.True(DocumentManager.TryReadSettings(message, loaded))
            ' The draft's group comes back, not the "OnFile" group stored in the file.
            Assert.Equal("Draft", loaded.GroupList(0).Name)

            ' Save keeps the path, writes the draft into the file and discards the draft.
            Assert.True(DocumentManager.TrySave(message, True, cancelled))
            Assert.True(DocumentManager.IsTemporary())
            Assert.Equal(path, DocumentManager.GetCurrentPath())
            ' Exactly two events fired in that span, both with False, while the path stayed set;
            ' the reset below then raises True as its last event.
            Assert.Equal(New Boolean() {False, False}, seen.ToArray())
            Assert.Contains("Draft", IO.File.ReadAllText(path))

            ' New clears the path: nothing left to read, and the caller's object is kept.
            DocumentManager.ResetDocument()
            Assert.Equal(True, seen.Last())
            Assert.Equal(String.Empty, DocumentManager.GetCurrentPath())
            loaded = Nothing
            Assert.False(DocumentManager.TryReadSettings(message, loaded))
            Assert.Null(loaded)

            ' A file that is not JSON fails with a message.
            IO.File.WriteAllText(path, "{ not json")
            ' The folder still exists, so the file, now holding text that is not valid JSON, can
            ' be registered again.
            DocumentManager.SetCurrentPath(path)
            message = String.Empty
            Assert.False(DocumentManager.TryReadSettings(message, loaded))
            Assert.NotEqual(String.Empty, message)

            DocumentManager.ResetDocument()
            IO.Directory.Delete(IO.Path.GetDirectoryName(path), True)
        Finally
            ' Runs even when an assertion throws, so the shared event does not keep this test's
            ' handler.
            RemoveHandler DocumentManager.StateChanged, handler
        End Try
    End Sub

    ''' <summary>
    ''' Both validators refuse Nothing and an empty list with a message, and accept a one-item list
    ''' even when its only group is default-constructed.
    ''' </summary>
    <Fact>
    Public Sub EmptyGroupOrEndpointListsAreRefused()
        Dim message As String = String.Empty
        Assert.False(DocumentManager.ValidateFields(message, Nothing))
        Assert.NotEqual(String.Empty, message)
        message = String.Empty
        Assert.False(DocumentManager.ValidateFields(message, New List(Of DeviceGroup)))
        Assert.NotEqual(String.Empty, message)
        Assert.True(DocumentManager.ValidateFields(message, New List(Of DeviceGroup) From {New DeviceGroup()}))

        message = String.Empty
        Assert.False(DocumentManager.ValidateEntries(message, Nothing))
        Assert.NotEqual(String.Empty, message)
        message = String.Empty
        Assert.False(DocumentManager.ValidateEntries(message, New List(Of ModbusEndpoint)))
        Assert.NotEqual(String.Empty, message)
        Assert.True(DocumentManager.ValidateEntries(message, New List(Of ModbusEndpoint) From {ModbusEndpoint.Create("127.0.0.1", 502)}))
    End Sub

    <Fact>
    Public Sub DigitalInputDipSwitchesMapBothWays()
        ' Mode is left at its default, which the copy below reads back as alarm mode; the expected
        ' switches show switch 1 off for alarm mode and switch 4 on for the watchdog.
        Dim alarm As New AlvaroDiDevice() With {
            .ContactsType = AlvaroDiDeviceSettings.ContactsType.NormalClose,
            .AlarmNoticeType = AlvaroDiDeviceSettings.AlarmNoticeType.OneSide,
            .WatchDogEnable = True}
        Dim sw As AlvaroDiDipSwitch = alarm.GetDipSwitchValue()
        Assert.Equal({False, True, True, True}, {sw.GetSwitch1(), sw.GetSwitch2(), sw.GetSwitch3(), sw.GetSwitch4()})
        ' The copy starts in pulse mode, so finding it in alarm mode afterwards shows that
        ' SetDipSwitchValue takes the mode from the switches.
        Dim copy As New AlvaroDiDevice() With {.Mode = AlvaroDiDeviceSettings.Mode.Pulse}
        copy.SetDipSwitchValue(sw)
        Assert.True(copy.IsAlarmMode())
        Assert.False(copy.IsNormalOpenContacts())
        Assert.False(copy.IsNoticeTypeBoth())
        Assert.True(copy.WatchDogEnable)

        ' In pulse mode switches 3 and 4 carry the send interval and leave the alarm settings alone.
        Dim hour6 As New AlvaroDiDevice() With {.Mode = AlvaroDiDeviceSettings.Mode.Pulse, .SendInterval = AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour6}
        sw = hour6.GetDipSwitchValue()
        ' Switch 1 is now on for pulse mode, and switches 3 and 4 read False and True for the
        ' six-hour interval.
        Assert.Equal({True, False, False, True}, {sw.GetSwitch1(), sw.GetSwitch2(), sw.GetSwitch3(), sw.GetSwitch4()})
        For Each interval As AlvaroDiDeviceSettings.SendIntervalMinutesType In [Enum].GetValues(GetType(AlvaroDiDeviceSettings.SendIntervalMinutesType))
            Dim source As New AlvaroDiDevice() With {.Mode = AlvaroDiDeviceSettings.Mode.Pulse, .SendInterval = interval}
            ' The target starts with the watchdog on and its default mode; after the pulse
            ' switches are applied, the interval must match and the watchdog must stay on.
            Dim target As New AlvaroDiDevice() With {.WatchDogEnable = True}
            target.SetDipSwitchValue(source.GetDipSwitchValue())
            Assert.Equal(interval, target.SendInterval)
            Assert.True(target.WatchDogEnable)
        Next
    End Sub

    <Fact>
    Public Sub AnalogInputAndTempHumDipSwitchesMapBothWays()
        Dim ai As New AlvaroAiDevice() With {
            .SendType = AlvaroAiDeviceSettings.SendType.Ack,
            .LampType = AlvaroAiDeviceSettings.LampType.Non,
            .SendInterval = AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour1}
        Dim flags As AlvaroAiDipSwitch = ai.GetDipSwitchValue()
        ' Ack, no lamp and a one-hour interval together give switches 1 to 3 on and switch 4 off.
        Assert.Equal({True, True, True, False}, {flags.Switch1, flags.Switch2, flags.Switch3, flags.Switch4})
        For Each interval As AlvaroAiDeviceSettings.SendIntervalMinutesType In [Enum].GetValues(GetType(AlvaroAiDeviceSettings.SendIntervalMinutesType))
            Dim source As New AlvaroAiDevice() With {.SendType = AlvaroAiDeviceSettings.SendType.Ack, .SendInterval = interval}
            ' The target's lamp starts as Non and afterwards reads as blink, so the lamp option is
            ' taken from the switches of a source whose lamp kept its default; the send type stays
            ' Ack, not test.
            Dim target As New AlvaroAiDevice() With {.LampType = AlvaroAiDeviceSettings.LampType.Non}
            target.SetDipSwitchValue(source.GetDipSwitchValue())
            Assert.Equal(interval, target.SendInterval)
            Assert.False(target.IsSendTypeTest())
            Assert.True(target.IsLampTypeBlink())
        Next

        Dim th As New TelvatoTempHumDevice()
        Dim sw As TelvatoDipSwitch = th.GetDipSwitchValue()
        ' A device with default settings has both switches on; one hour gives switch 1 off and
        ' switch 2 on.
        Assert.True(sw.GetSwitch1() AndAlso sw.GetSwitch2())
        th.SendInterval = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour1
        sw = th.GetDipSwitchValue()
        Assert.Equal({False, True}, {sw.GetSwitch1(), sw.GetSwitch2()})
        For Each interval As TelvatoTempHumDeviceSettings.SendIntervalMinutesType In [Enum].GetValues(GetType(TelvatoTempHumDeviceSettings.SendIntervalMinutesType))
            Dim source As New TelvatoTempHumDevice() With {.SendInterval = interval}
            Dim target As New TelvatoTempHumDevice()
            target.SetDipSwitchValue(source.GetDipSwitchValue())
            Assert.Equal(interval, target.SendInterval)
        Next
    End Sub

    <Fact>
    Public Sub MappingsTakeConsecutiveAddressesOrNoneAtMinusOne()
        ' The basic block spans eight registers from the start: SeqNo takes the first, 30001, and
        ' CommStatus the last, 30008, which are also the enabled minimum and maximum.
        Dim basic As New BasicInfoMapping(30001)
        Assert.Equal({30001, 30008}, {basic.SeqNo, basic.CommStatus})
        Assert.Equal({30001, 30008}, {basic.GetEnableMinAddress(), basic.GetEnableMaxAddress()})
        ' -1 marks a block with no address, and its maximum is then -1 as well.
        Assert.Equal(-1, New BasicInfoMapping(-1).GetEnableMaxAddress())

        ' Values start one register after the argument: 30008 gives four values at 30009 to 30012
        ' for the analog device and three for the temperature-humidity device.
        Dim ai As MessageValueMapping = New AlvaroAiDevice().CreateMessageValueMapping(30008)
        Assert.Equal({30009, 30010, 30011, 30012}, ai.CnvParamList.Select(Function(p) p.Address).ToArray())
        Dim tha As MessageValueMapping = New TelvatoTempHumDevice().CreateMessageValueMapping(30008)
        Assert.Equal({30009, 30010, 30011}, tha.CnvParamList.Select(Function(p) p.Address).ToArray())
        ' This model number carries a fourth value, and with -1 every value gets -1.
        Dim co2 As MessageValueMapping = New TelvatoTempHumDevice() With {.ModelNumber = TelvatoModelNumber.SGTHACO2}.CreateMessageValueMapping(-1)
        Assert.Equal({-1, -1, -1, -1}, co2.CnvParamList.Select(Function(p) p.Address).ToArray())
        Assert.Empty(New AlvaroDiDevice().CreateMessageValueMapping(30008).CnvParamList)

        ' A record lays its values out after its basic fields; its lowest address is the start.
        Dim request As New DeviceSelection()
        request.SetName("AI-1")
        request.SetDevice(New AlvaroAiDevice())
        request.SetStartAddress(30101)
        Dim record As DeviceRecord = DeviceRecord.Create(request)
        ' Create derives the value start from the request: 30101 plus eight basic registers gives
        ' 30109, while the lowest address stays at the start, 30101.
        Assert.Equal(30109, record.MessageValueMapping.GetMinAddress())
        Assert.Equal(30101, record.GetLowestAddress())
        request.SetStartAddress(-1)
        Assert.Equal(-1, DeviceRecord.Create(request).GetLowestAddress())
    End Sub

    <Fact>
    Public Sub FactoryRefusesUnknownMakersAndModels()
        ' Each stored object gives Nothing rather than an exception: an unknown maker, a model
        ' from the other maker, a bare number as the model, a missing Maker, and a Mode value that
        ' the settings enum lacks.
        For Each json As String In {
                "{""Maker"":""Sony"",""ModelNumber"":""OWU101S""}",
                "{""Maker"":""Alvaro"",""ModelNumber"":""SGTHA""}",
                "{""Maker"":""Telvato"",""ModelNumber"":""OWU201S""}",
                "{""Maker"":""Alvaro"",""ModelNumber"":""7""}",
                "{""ModelNumber"":""OWU101S""}",
                "{""Maker"":""Alvaro"",""ModelNumber"":""OWU101S"",""Mode"":""Sideways""}"}
            Dim stored As Object = JObject.Parse(json)
            Assert.Null(ActualDeviceFactory.CreateByObject(stored))
        Next
        ' A stored value that is not a JSON object also gives Nothing.
        Dim notIndexable As Object = 5
        Assert.Null(ActualDeviceFactory.CreateByObject(notIndexable))
        Dim etc As Object = JObject.Parse("{""Maker"":""Etc"",""ModelNumber"":""NonNumber""}")
        Assert.IsType(Of EtcDevice)(ActualDeviceFactory.CreateByObject(etc))

        ' An enum value outside the defined members, or a missing model, gives Nothing from each
        ' factory entry point.
        Assert.Null(ActualDeviceFactory.CreateActualDevice(CType(9, DeviceMaker.NameType), AlvaroModelNumber.OWU101S))
        Assert.Null(ActualDeviceFactory.CreateActualDevice(DeviceMaker.NameType.Alvaro, Nothing))
        Assert.Null(ActualDeviceFactory.CreateAlvaroDeviceByModelNumber(CType(9, AlvaroModelNumber)))
        Assert.Null(ActualDeviceFactory.CreateTelvatoDeviceByModelNumber(CType(9, TelvatoModelNumber)))
    End Sub

End Class
