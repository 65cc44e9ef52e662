''' <summary>
''' Digital-input device (OWU101S and OWU102S). Its DIP switches carry the mode and the contacts
''' type; the last two switches carry the notice type and watchdog in alarm mode, and the send
''' interval otherwise.
''' </summary>
Public Class AlvaroDiDevice
    Implements IDevice

    ''' <summary>
    ''' With these defaults a new device reads as alarm mode, normal-open contacts, both-side notice
    ''' and watchdog off, so GetDipSwitchValue reports all four switches off.
    ''' </summary>
    Private _makerName As DeviceMaker.NameType = DeviceMaker.NameType.Alvaro
    Private _modelNumber As AlvaroModelNumber = AlvaroModelNumber.OWU101S
    Private _mode As AlvaroDiDeviceSettings.Mode = AlvaroDiDeviceSettings.Mode.Alarm
    Private _contactsType As AlvaroDiDeviceSettings.ContactsType = AlvaroDiDeviceSettings.ContactsType.NormalOpen
    Private _alarmNoticeType As AlvaroDiDeviceSettings.AlarmNoticeType = AlvaroDiDeviceSettings.AlarmNoticeType.BothSide
    Private _watchDogEnable As Boolean = False
    ''' <summary>
    ''' Holds a minute value (Min15 is 15); GetSendIntervalInSec multiplies it by 60 to get seconds.
    ''' </summary>
    Private _sendIntervalSecType As AlvaroDiDeviceSettings.SendIntervalMinutesType = AlvaroDiDeviceSettings.SendIntervalMinutesType.Min15

    ''' <summary>
    ''' Copies every field into a new device through the public setters. All the fields are enum or
    ''' Boolean values, so changing the copy never changes this device.
    ''' </summary>
    Public Function Clone() As IDevice Implements IDevice.Clone
        Dim newObj As New AlvaroDiDevice
        With newObj
            .Maker = _makerName
            .ModelNumber = _modelNumber
            .Mode = _mode
            .ContactsType = _contactsType
            .AlarmNoticeType = _alarmNoticeType
            .WatchDogEnable = _watchDogEnable
            .SendInterval = _sendIntervalSecType
        End With

        Return newObj
    End Function

    Public Property Maker() As DeviceMaker.NameType Implements IDevice.Maker
        Get
            Return _makerName
        End Get
        Set(value As DeviceMaker.NameType)
            _makerName = value
        End Set
    End Property

    ''' <summary>
    ''' Not part of IDevice; GetModelNumber returns the same value as a plain Enum.
    ''' </summary>
    Public Property ModelNumber() As AlvaroModelNumber
        Get
            Return _modelNumber
        End Get
        Set(value As AlvaroModelNumber)
            _modelNumber = value
        End Set
    End Property

    Public Property Mode() As AlvaroDiDeviceSettings.Mode
        Get
            Return _mode
        End Get
        Set(value As AlvaroDiDeviceSettings.Mode)
            _mode = value
        End Set
    End Property

    Public Property ContactsType() As AlvaroDiDeviceSettings.ContactsType
        Get
            Return _contactsType
        End Get
        Set(value As AlvaroDiDeviceSettings.ContactsType)
            _contactsType = value
        End Set
    End Property

    ''' <summary>
    ''' Only switch 3 in alarm mode sets this; in pulse mode SetDipSwitchValue leaves it at its last
    ''' value.
    ''' </summary>
    Public Property AlarmNoticeType() As AlvaroDiDeviceSettings.AlarmNoticeType
        Get
            Return _alarmNoticeType
        End Get
        Set(value As AlvaroDiDeviceSettings.AlarmNoticeType)
            _alarmNoticeType = value
        End Set
    End Property

    ''' <summary>
    ''' Written from switch 4 only in alarm mode; in pulse mode it keeps its last value and is not
    ''' shown on the switches.
    ''' </summary>
    Public Property WatchDogEnable() As Boolean
        Get
            Return _watchDogEnable
        End Get
        Set(value As Boolean)
            _watchDogEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Set from switches 3 and 4 only outside alarm mode; in alarm mode it keeps its last value.
    ''' </summary>
    Public Property SendInterval() As AlvaroDiDeviceSettings.SendIntervalMinutesType
        Get
            Return _sendIntervalSecType
        End Get
        Set(value As AlvaroDiDeviceSettings.SendIntervalMinutesType)
            _sendIntervalSecType = value
        End Set
    End Property

    ''' <summary>
    ''' Switch 1 is on for pulse mode, switch 2 for normal-close contacts. In alarm mode switch 3
    ''' is on for one-side notice and switch 4 for watchdog; otherwise switches 3 and 4 give the
    ''' send interval. SetDipSwitchValue reads the same state back.
    ''' </summary>
    Public Function GetDipSwitchValue() As AlvaroDiDipSwitch
        Dim result As New AlvaroDiDipSwitch()

        result.SetSwitch1(_mode = AlvaroDiDeviceSettings.Mode.Pulse)
        result.SetSwitch2(_contactsType = AlvaroDiDeviceSettings.ContactsType.NormalClose)

        ' Switches 3 and 4 mean different things in the two modes, so only one pair of settings is
        ' reported at a time.
        If IsAlarmMode() Then
            result.SetSwitch3(_alarmNoticeType = AlvaroDiDeviceSettings.AlarmNoticeType.OneSide)
            result.SetSwitch4(_watchDogEnable)
        Else
            GetSendIntervalSwState(result)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Interval to switch state: Min15 sets both off, Hour1 sets switch 3 only, Hour6 sets switch 4
    ''' only, and Hour12 sets both on. Any other interval gets the Min15 state.
    ''' </summary>
    Private Sub GetSendIntervalSwState(ByRef dip As AlvaroDiDipSwitch)
        Select Case _sendIntervalSecType
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour1
                dip.SetSwitch3(True)
                dip.SetSwitch4(False)
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour6
                dip.SetSwitch3(False)
                dip.SetSwitch4(True)
            Case AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour12
                dip.SetSwitch3(True)
                dip.SetSwitch4(True)
            ' Min15 also lands here, giving both switches off.
            Case Else
                dip.SetSwitch3(False)
                dip.SetSwitch4(False)
        End Select
    End Sub

    ''' <summary>
    ''' Switch 1 is read first because the alarm-mode branch below tests the mode just written. For
    ''' example, switches 1, 3 and 4 on give pulse mode and Hour12, while the notice type and
    ''' watchdog stay as they were.
    ''' </summary>
    Public Sub SetDipSwitchValue(vals As AlvaroDiDipSwitch)
        If vals.GetSwitch1() Then
            _mode = AlvaroDiDeviceSettings.Mode.Pulse
        Else
            _mode = AlvaroDiDeviceSettings.Mode.Alarm
        End If

        If vals.GetSwitch2() Then
            _contactsType = AlvaroDiDeviceSettings.ContactsType.NormalClose
        Else
            _contactsType = AlvaroDiDeviceSettings.ContactsType.NormalOpen
        End If

        If IsAlarmMode() Then
            If vals.GetSwitch3() Then
                _alarmNoticeType = AlvaroDiDeviceSettings.AlarmNoticeType.OneSide
            Else
                _alarmNoticeType = AlvaroDiDeviceSettings.AlarmNoticeType.BothSide
            End If
            _watchDogEnable = vals.GetSwitch4()
        Else
            ChangeSendInterval(vals)
        End If
    End Sub

    Private Sub ChangeSendInterval(vals As AlvaroDiDipSwitch)
        ' The four combinations of switches 3 and 4 map one-to-one onto the four intervals, the
        ' inverse of GetSendIntervalSwState, so any listed interval survives a round trip through
        ' the switches.
        If vals.GetSwitch3() = False AndAlso vals.GetSwitch4() = False Then
            _sendIntervalSecType = AlvaroDiDeviceSettings.SendIntervalMinutesType.Min15
        ElseIf vals.GetSwitch3() AndAlso vals.GetSwitch4() = False Then
            _sendIntervalSecType = AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour1
        ElseIf vals.GetSwitch3() = False AndAlso vals.GetSwitch4() Then
            _sendIntervalSecType = AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour6
        Else
            ' Reached only when both switches are on.
            _sendIntervalSecType = AlvaroDiDeviceSettings.SendIntervalMinutesType.Hour12
        End If
    End Sub

    ''' <summary>
    ''' Returns the model number as System.Enum, so callers need a cast to get an AlvaroModelNumber
    ''' back.
    ''' </summary>
    Public Function GetModelNumber() As [Enum] Implements IDevice.GetModelNumber
        Return _modelNumber
    End Function

    Public Function IsAlarmMode() As Boolean
        Return _mode = AlvaroDiDeviceSettings.Mode.Alarm
    End Function

    Public Function IsNormalOpenContacts() As Boolean
        Return _contactsType = AlvaroDiDeviceSettings.ContactsType.NormalOpen
    End Function

    Public Function IsNoticeTypeBoth() As Boolean
        Return _alarmNoticeType = AlvaroDiDeviceSettings.AlarmNoticeType.BothSide
    End Function

    ''' <summary>
    ''' Part three holds the mode text and part four the mode detail text.
    ''' </summary>
    Public Function CreateTextInfo() As DeviceTextInfo Implements IDevice.CreateTextInfo
        Dim tInfo As New DeviceTextInfo

        ' If the maker lookup returns Nothing, part one becomes an empty string instead of
        ' failing.
        Dim maker = DeviceMaker.CreateDeviceMakerByMakerType(_makerName)
        If IsNothing(maker) Then
            tInfo.SetPartOne(String.Empty)
        Else
            tInfo.SetPartOne(maker.Name)
        End If

        ' GetDeviceInfo returns Nothing for any model outside its three cases, and part two is
        ' then empty.
        Dim mInfo = AlvaroDeviceCatalog.GetDeviceInfo(_modelNumber)
        If IsNothing(mInfo) Then
            tInfo.SetPartTwo(String.Empty)
        Else
            tInfo.SetPartTwo(mInfo.DispName)
        End If

        ' The builder reads this device directly, so part four is the notice-type text in alarm
        ' mode and the send-interval text in pulse mode.
        Dim builder As New AlvaroDiTextInfoBuilder(Me)
        tInfo.SetPartThree(builder.GetAlarmModeText())
        tInfo.SetPartFour(builder.GetModeDetailText())

        Return tInfo
    End Function

    Public Function GetIdString() As String Implements IDevice.GetIdString
        ' Enum names joined by an underscore; for example, maker Alvaro with model OWU102S gives
        ' Alvaro_OWU102S.
        Return $"{_makerName.ToString}_{_modelNumber}"
    End Function

    ''' <summary>
    ''' The mapping depends only on the start address; none of this device's settings go into it.
    ''' </summary>
    Public Function CreateBaseInfoMapping(startAddress As Integer) As BasicInfoMapping Implements IDevice.CreateBaseInfoMapping
        Return New BasicInfoMapping(startAddress)
    End Function

    ''' <summary>
    ''' No message values are known for this model, so the mapping starts empty.
    ''' </summary>
    Public Function CreateMessageValueMapping(basicMaxAddress As Integer) As MessageValueMapping Implements IDevice.CreateMessageValueMapping
        Return New MessageValueMapping()
    End Function

    ''' <summary>
    ''' Type.ToString gives the full type name, including its namespace.
    ''' </summary>
    Public Function GetClassName() As String Implements IDevice.GetClassName
        Return Me.GetType().ToString
    End Function

    ''' <summary>
    ''' Example: Hour6 is 360 minutes, so the result is 21600 seconds; the largest listed value,
    ''' 720, gives 43200.
    ''' </summary>
    Public Function GetSendIntervalInSec() As Integer
        ' The interval's numeric value is minutes.
        Return CInt(_sendIntervalSecType * 60)
    End Function
End Class
