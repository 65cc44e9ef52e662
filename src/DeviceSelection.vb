' Holds the user's pick from the device dialog together with a load state. A new instance is
' Loaded with no start address. Reset marks it Pending without clearing the name, device or
' address, and IsPending lets callers test that mark. The text getters turn unset values into
' empty strings for display.
Imports System.Windows.Forms
Imports System.Xml.Serialization

''' <summary>
''' A device chosen in the device dialog: its ID, register start address and device. A start
''' address of -1 means none.
''' </summary>
Public NotInheritable Class DeviceSelection
    Private _name As String
    Private _device As IDevice
    Private _startAddress As Integer

    Private _currentState As LoadState

    Public Sub New()
        Me.SetStartAddress(-1)
        Me._currentState = LoadState.Loaded
    End Sub

    Public Function GetName() As String
        Return Me._name
    End Function

    Public Sub SetName(ByVal value As String)
        Me._name = value
    End Sub

    Public Function GetDevice() As IDevice
        Return Me._device
    End Function

    Public Sub SetDevice(ByVal value As IDevice)
        Me._device = value
    End Sub

    Public Function GetStartAddress() As Integer
        Return Me._startAddress
    End Function

    Public Sub SetStartAddress(ByVal value As Integer)
        Me._startAddress = value
    End Sub

    Public Function GetNameOrEmpty() As String
        If (IsNothing(Me.GetName())) Then Return String.Empty

        Return Me.GetName()
    End Function

    Public Function GetStartAddressText() As String
        ' -1 gives an empty string and 12 gives "12"; other negative numbers are printed as they
        ' are.
        If (Me.GetStartAddress() = -1) Then Return String.Empty

        Return Me.GetStartAddress().ToString()
    End Function

    Public Function HasDevice() As Boolean
        If (IsNothing(Me.GetDevice())) Then Return False

        Return True
    End Function

    Public Function IsPending() As Boolean
        If (Me._currentState = LoadState.Pending) Then Return True

        Return False
    End Function

    Public Sub Reset()
        ' Only the constructor sets Loaded, so after Reset the state stays Pending for this
        ' instance.
        Me._currentState = LoadState.Pending
        Return
    End Sub

    Private Enum LoadState
        Pending = 0
        Loaded = 1
    End Enum
End Class
