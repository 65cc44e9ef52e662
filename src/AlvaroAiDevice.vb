''' <summary>
''' Models one Alvaro analog-input device, default model OWU201S, as three settings: send type, lamp
''' behaviour and send interval. The settings convert both ways to four DIP switches, with the
''' interval held on Switch3 and Switch4. GetDipSwitchValue derives the switch states from the
''' fields, and SetDipSwitchValue writes them back. It also builds display text parts, an identifier
''' string and register address mappings. The message value mapping continues numbering after the
''' address passed in, such as the highest address of the basic mapping.
''' </summary>
Public Class AlvaroAiDevice
    Implements IDevice

    ''' <summary>
    ''' A new device starts with maker Alvaro, model OWU201S, Test, Blink and Min15.
    ''' </summary>
    Private _makerName As DeviceMaker.NameType = DeviceMaker.NameType.Alvaro
    Private _modelNumber As AlvaroModelNumber = AlvaroModelNumber.OWU201S
    Private _sendType As AlvaroAiDeviceSettings.SendType = AlvaroAiDeviceSettings.SendType.Test
    Private _lampType As AlvaroAiDeviceSettings.LampType = AlvaroAiDeviceSettings.LampType.Blink
    Private _sendIntervalSecType As AlvaroAiDeviceSettings.SendIntervalMinutesType = AlvaroAiDeviceSettings.SendIntervalMinutesType.Min15

    ''' <summary>
    ''' Copies every field through the property setters into a new instance, so edits to the clone
    ''' leave this device unchanged.
    ''' </summary>
    Public Function Clone() As IDevice Implements IDevice.Clone
        Dim newObj As New AlvaroAiDevice
        With newObj
            .Maker = _makerName
            .ModelNumber = _modelNumber
            .SendType = _sendType
            .LampType = _lampType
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

    Public Property ModelNumber() As AlvaroModelNumber
        Get
            Return _modelNumber
        End Get
        Set(value As AlvaroModelNumber)
            _modelNumber = value
        End Set
    End Property

    Public Property SendType() As AlvaroAiDeviceSettings.SendType
        Get
            Return _sendType
        End Get
        Set(value As AlvaroAiDeviceSettings.SendType)
            _sendType = value
        End Set
    End Property

    Public Property LampType() As AlvaroAiDeviceSettings.LampType
        Get
            Return _lampType
        End Get
        Set(value As AlvaroAiDeviceSettings.LampType)
            _lampType = value
        End Set
    End Property

    Public Property SendInterval() As AlvaroAiDeviceSettings.SendIntervalMinutesType
        Get
            Return _sendIntervalSecType
        End Get
        Set(ByVal value As AlvaroAiDeviceSettings.SendIntervalMinutesType)
            _sendIntervalSecType = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new switch set on each call; for example Ack, Blink and Hour1 give Switch1 on,
    ''' Switch2 off, Switch3 on and Switch4 off.
    ''' </summary>
    Public Function GetDipSwitchValue() As AlvaroAiDipSwitch
        Dim result As New AlvaroAiDipSwitch()

        ' Switch1 is on only for Ack, so any other SendType reads back as Test.
        If _sendType = AlvaroAiDeviceSettings.SendType.Ack Then
            result.Switch1 = True
        Else
            result.Switch1 = False
        End If

        ' Switch2 is on only for lamp Non, so any other LampType reads back as Blink.
        If _lampType = AlvaroAiDeviceSettings.LampType.Non Then
            result.Switch2 = True
        Else
            result.Switch2 = False
        End If

        GetSendIntervalSwState(result)

        Return result
    End Function

    ''' <summary>
    ''' Interval to switch state: Min15 sets both off, Hour1 sets Switch3 only, Hour6 sets Switch4
    ''' only, and Hour12 sets both on. Any other interval gets the Min15 state.
    ''' </summary>
    Private Sub GetSendIntervalSwState(ByRef dip As AlvaroAiDipSwitch)
        Select Case _sendIntervalSecType
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Min15
                dip.Switch3 = False
                dip.Switch4 = False
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour1
                dip.Switch3 = True
                dip.Switch4 = False
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour6
                dip.Switch3 = False
                dip.Switch4 = True
            Case AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour12
                dip.Switch3 = True
                dip.Switch4 = True
            Case Else
                dip.Switch3 = False
                dip.Switch4 = False
        End Select
    End Sub

    ''' <summary>
    ''' Reverse of GetDipSwitchValue: each switch fully decides its setting, so switches on, off,
    ''' off, on give Ack, Blink and Hour6, and a later GetDipSwitchValue returns those same four
    ''' states.
    ''' </summary>
    Public Sub SetDipSwitchValue(vals As AlvaroAiDipSwitch)
        If vals.Switch1 Then
            _sendType = AlvaroAiDeviceSettings.SendType.Ack
        Else
            _sendType = AlvaroAiDeviceSettings.SendType.Test
        End If

        If vals.Switch2 Then
            _lampType = AlvaroAiDeviceSettings.LampType.Non
        Else
            _lampType = AlvaroAiDeviceSettings.LampType.Blink
        End If

        ChangeSendInterval(vals)
    End Sub

    ''' <summary>
    ''' The four branches cover every Switch3 and Switch4 combination, so the interval is always
    ''' replaced.
    ''' </summary>
    Private Sub ChangeSendInterval(vals As AlvaroAiDipSwitch)
        If vals.Switch3 = False AndAlso vals.Switch4 = False Then
            _sendIntervalSecType = AlvaroAiDeviceSettings.SendIntervalMinutesType.Min15
        ElseIf vals.Switch3 AndAlso vals.Switch4 = False Then
            _sendIntervalSecType = AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour1
        ElseIf vals.Switch3 = False AndAlso vals.Switch4 Then
            _sendIntervalSecType = AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour6
        ElseIf vals.Switch3 AndAlso vals.Switch4 Then
            _sendIntervalSecType = AlvaroAiDeviceSettings.SendIntervalMinutesType.Hour12
        End If
    End Sub

    ''' <summary>
    ''' Returns the model boxed as [Enum], the form the factory's per-maker creation methods accept.
    ''' </summary>
    Public Function GetModelNumber() As [Enum] Implements IDevice.GetModelNumber
        Return _modelNumber
    End Function

    ''' <summary>
    ''' True only for Test; Ack and any other value give False.
    ''' </summary>
    Public Function IsSendTypeTest() As Boolean
        If _sendType = AlvaroAiDeviceSettings.SendType.Test Then
            Return True
        End If

        Return False
    End Function

    Public Function IsLampTypeBlink() As Boolean
        If _lampType = AlvaroAiDeviceSettings.LampType.Blink Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Part three holds the send type text, which the Telvato device leaves unset.
    ''' </summary>
    Public Function CreateTextInfo() As DeviceTextInfo Implements IDevice.CreateTextInfo
        Dim tInfo As New DeviceTextInfo

        ' Parts one and two fall back to an empty string when the maker or the catalog has no
        ' entry, so an unlisted maker or model still produces text.
        Dim maker = DeviceMaker.CreateDeviceMakerByMakerType(_makerName)
        If IsNothing(maker) Then
            tInfo.SetPartOne(String.Empty)
        Else
            tInfo.SetPartOne(maker.Name)
        End If

        Dim mInfo = AlvaroDeviceCatalog.GetDeviceInfo(_modelNumber)
        If IsNothing(mInfo) Then
            tInfo.SetPartTwo(String.Empty)
        Else
            tInfo.SetPartTwo(mInfo.DispName)
        End If

        Dim builder As New AlvaroAiTextInfoBuilder(Me)
        tInfo.SetPartThree(builder.GetSendTypeText())
        tInfo.SetPartFour(builder.GetSendIntervalText())

        Return tInfo
    End Function

    Public Function GetIdString() As String Implements IDevice.GetIdString
        ' Maker and model member names joined by an underscore, for example "Alvaro_OWU201S".
        Return $"{_makerName.ToString}_{_modelNumber}"
    End Function

    Public Function CreateBaseInfoMapping(startAddress As Integer) As BasicInfoMapping Implements IDevice.CreateBaseInfoMapping
        ' Passes startAddress straight through; -1 leaves every basic address unassigned,
        ' otherwise the eight addresses run from startAddress to startAddress + 7.
        Return New BasicInfoMapping(startAddress)
    End Function

    ''' <summary>
    ''' Numbers the four items one after another following basicMaxAddress. With 7, the value
    ''' BasicInfoMapping(0).GetEnableMaxAddress() returns, Status gets 8, Type 9, AdValue 10 and
    ''' Temp 11. With -1 the counter never moves, and every item gets -1.
    ''' </summary>
    Public Function CreateMessageValueMapping(basicMaxAddress As Integer) As MessageValueMapping Implements IDevice.CreateMessageValueMapping
        Dim vals As New List(Of MessageValueItem)
        vals.Add(New MessageValueItem("Status", "xxxx", "1"))
        vals.Add(New MessageValueItem("Type", "x.y", "0.1"))
        vals.Add(New MessageValueItem("AdValue", "x", "1"))
        vals.Add(New MessageValueItem("Temp", "xxxx", "1"))

        Dim result As New MessageValueMapping()
        Dim address As Integer = basicMaxAddress
        For Each item In vals
            If Not (address = -1) Then
                address += 1
            End If
            item.Address = address
            result.AddParam(item)
        Next

        Return result
    End Function

    ''' <summary>
    ''' MyBase.GetType still reports the runtime type, so this returns its full name including the
    ''' namespace.
    ''' </summary>
    Public Function GetClassName() As String Implements IDevice.GetClassName
        Return MyBase.GetType().ToString
    End Function

    ''' <summary>
    ''' Multiplies the interval enum's underlying integer by 60; an underlying value of 15 would
    ''' give 900.
    ''' </summary>
    Public Function GetSendIntervalInSec() As Integer
        Return CInt(_sendIntervalSecType * 60)
    End Function
End Class
