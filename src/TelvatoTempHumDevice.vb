''' <summary>
''' Models a Telvato temperature and humidity device whose only adjustable setting is the send
''' interval, stored alongside the maker and model. The interval converts both ways to two DIP
''' switches through GetDipSwitchValue and SetDipSwitchValue. The encoding runs opposite to the
''' Alvaro device: Min15 is both switches on. CreateTextInfo fills the maker, model and interval
''' text. CreateMessageValueMapping adds a Co2 item only for the SGTHACO2 model.
''' </summary>
Public Class TelvatoTempHumDevice
    Implements IDevice

    Private _makerName As DeviceMaker.NameType = DeviceMaker.NameType.Telvato
    Private _modelNumber As TelvatoModelNumber = TelvatoModelNumber.SGTHA
    Private _sendIntervalSecType As TelvatoTempHumDeviceSettings.SendIntervalMinutesType = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min15

    ''' <summary>
    ''' Copies all three fields into a new instance through the property setters, so the clone can
    ''' be edited independently.
    ''' </summary>
    Public Function Clone() As IDevice Implements IDevice.Clone
        Dim newObj As New TelvatoTempHumDevice
        With newObj
            .Maker = _makerName
            .ModelNumber = _modelNumber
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

    Public Property ModelNumber() As TelvatoModelNumber
        Get
            Return _modelNumber
        End Get
        Set(value As TelvatoModelNumber)
            _modelNumber = value
        End Set
    End Property

    Public Property SendInterval() As TelvatoTempHumDeviceSettings.SendIntervalMinutesType
        Get
            Return _sendIntervalSecType
        End Get
        Set(ByVal value As TelvatoTempHumDeviceSettings.SendIntervalMinutesType)
            _sendIntervalSecType = value
        End Set
    End Property

    Public Function GetDipSwitchValue() As TelvatoDipSwitch
        Dim result As New TelvatoDipSwitch()

        ' Only Switch1 and Switch2 are set here; any other switch on the result keeps its
        ' constructed state.
        GetSendIntervalSwState(result)

        Return result
    End Function

    Private Sub GetSendIntervalSwState(ByRef dip As TelvatoDipSwitch)
        ' Min15 sets both on, Min30 Switch1 only, Hour1 Switch2 only and Hour2 both off; any other
        ' interval gets the Min15 state.
        Select Case _sendIntervalSecType
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min15
                dip.SetSwitch1(True)
                dip.SetSwitch2(True)
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min30
                dip.SetSwitch1(True)
                dip.SetSwitch2(False)
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour1
                dip.SetSwitch1(False)
                dip.SetSwitch2(True)
            Case TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour2
                dip.SetSwitch1(False)
                dip.SetSwitch2(False)
            Case Else
                dip.SetSwitch1(True)
                dip.SetSwitch2(True)
        End Select
    End Sub

    Public Sub SetDipSwitchValue(vals As TelvatoDipSwitch)
        ' Only the interval changes; maker and model are untouched.
        ChangeSendInterval(vals)
    End Sub

    Private Sub ChangeSendInterval(vals As TelvatoDipSwitch)
        ' The four branches cover every Switch1 and Switch2 combination, so the interval is always
        ' replaced; for example Switch1 off and Switch2 on give Hour1.
        If vals.GetSwitch1() AndAlso vals.GetSwitch2() Then
            _sendIntervalSecType = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min15
        ElseIf vals.GetSwitch1() AndAlso vals.GetSwitch2() = False Then
            _sendIntervalSecType = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Min30
        ElseIf vals.GetSwitch1() = False AndAlso vals.GetSwitch2() Then
            _sendIntervalSecType = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour1
        ElseIf vals.GetSwitch1() = False AndAlso vals.GetSwitch2() = False Then
            _sendIntervalSecType = TelvatoTempHumDeviceSettings.SendIntervalMinutesType.Hour2
        End If
    End Sub

    Public Function GetModelNumber() As [Enum] Implements IDevice.GetModelNumber
        Return _modelNumber
    End Function

    Public Function CreateTextInfo() As DeviceTextInfo Implements IDevice.CreateTextInfo
        Dim tInfo As New DeviceTextInfo

        Dim maker = DeviceMaker.CreateDeviceMakerByMakerType(_makerName)
        If IsNothing(maker) Then
            tInfo.SetPartOne(String.Empty)
        Else
            tInfo.SetPartOne(maker.Name)
        End If

        Dim mInfo = TelvatoDeviceCatalog.GetTelvatoDeviceInfo(_modelNumber)
        If IsNothing(mInfo) Then
            tInfo.SetPartTwo(String.Empty)
        Else
            tInfo.SetPartTwo(mInfo.DispName)
        End If

        Dim builder As New TelvatoTextInfoBuilder(Me)
        tInfo.SetPartFour(builder.GetSendIntervalText())

        Return tInfo
    End Function

    Public Function GetIdString() As String Implements IDevice.GetIdString
        ' Maker and model member names joined by an underscore, for example "Telvato_SGTHA".
        Return $"{_makerName.ToString}_{_modelNumber}"
    End Function

    Public Function CreateBaseInfoMapping(startAddress As Integer) As BasicInfoMapping Implements IDevice.CreateBaseInfoMapping
        Return New BasicInfoMapping(startAddress)
    End Function

    Public Function CreateMessageValueMapping(basicMaxAddress As Integer) As MessageValueMapping Implements IDevice.CreateMessageValueMapping
        ' With basicMaxAddress 7, LowTemp gets 8, Temp 9 and Hum 10, and an SGTHACO2 device adds
        ' Co2 at 11; a basicMaxAddress of -1 gives every item -1.
        Dim vals As New List(Of MessageValueItem)
        vals.Add(New MessageValueItem("LowTemp", "xx.y℃", "1"))
        vals.Add(New MessageValueItem("Temp", "xx.y℃", "1"))
        vals.Add(New MessageValueItem("Hum", "xx.yyyy", "0.0001"))
        ' The item count depends on the model set by the factory or by deserialization, since
        ' SGTHA and SGTHACO2 share this class.
        If _modelNumber = TelvatoModelNumber.SGTHACO2 Then
            vals.Add(New MessageValueItem("Co2", "xx.y kgCo2/年", "0.1"))
        End If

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

    Public Function GetClassName() As String Implements IDevice.GetClassName
        ' Returns the runtime type's full name, namespace included.
        Return MyBase.GetType().ToString
    End Function

    Public Function GetSendIntervalInSec() As Integer
        ' Multiplies the interval enum's underlying integer by 60; an underlying value of 30 would
        ' give 1800.
        Return CInt(_sendIntervalSecType * 60)
    End Function
End Class
