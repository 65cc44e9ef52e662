''' <summary>
''' Stand-in for the driver of the USB licence dongle that DeviceReader reads, a device that is not
''' here. It reports that no dongle is attached, always, so the licence is never valid here.
''' </summary>
Public NotInheritable Class DeviceInterop

    ''' <summary>
    ''' Error code for a call that needs an open dongle.
    ''' </summary>
    Private Const ERROR_NO_DEVICE As Integer = -1

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Number of dongles attached: none.
    ''' </summary>
    Public Shared Function GetDeviceCount() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Returns a handle, or a negative error code; with no dongle attached, the error code.
    ''' </summary>
    Public Shared Function OpenDevice(ByVal deviceNo As Integer, ByVal channel As Integer, ByRef reserved As Integer) As Integer
        Return ERROR_NO_DEVICE
    End Function

    ''' <summary>
    ''' Returns 0 after reading string index into buffer, or an error code; no handle is ever open
    ''' here, so the buffer is left as it is and the error code returned.
    ''' </summary>
    Public Shared Function ReadDeviceString(ByVal handle As Integer, ByVal index As Short, ByRef buffer As String) As Integer
        Return ERROR_NO_DEVICE
    End Function

    Public Shared Function CloseDevice(ByVal handle As Integer) As Integer
        Return ERROR_NO_DEVICE
    End Function

End Class
