''' <summary>
''' A device panel that the device dialog places on its form: its position, its lock and the
''' device it edits.
''' </summary>
Public Interface ILocatable
    Property Location As Point
    Function GetLocation() As Point
    Sub SetLocation(pt As Point)
    Sub SetLocked(isLocked As Boolean)
    Function SetDevice(dev As IDevice) As Boolean
    Function GetDevice() As IDevice
End Interface
