''' <summary>
''' One device model: its maker and model number, its texts, and the register mappings it lays out.
''' </summary>
Public Interface IDevice
    Property Maker As DeviceMaker.NameType
    Function Clone() As IDevice
    Function GetModelNumber() As [Enum]
    Function CreateTextInfo() As DeviceTextInfo
    Function GetIdString() As String
    Function CreateBaseInfoMapping(startAddress As Integer) As BasicInfoMapping
    Function CreateMessageValueMapping(basicMaxAddress As Integer) As MessageValueMapping
    Function GetClassName() As String
End Interface
