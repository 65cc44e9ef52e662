Public NotInheritable Class TelvatoDeviceCatalog

    ''' <summary>
    ''' Lists each enum model that GetTelvatoDeviceInfo knows; a model without a case there is
    ''' skipped, so a new enum value also needs a case.
    ''' </summary>
    Public Shared Function GetTelvatoDevices() As List(Of TelvatoDeviceInfo)
        Dim devices As New List(Of TelvatoDeviceInfo)
        Dim info As TelvatoDeviceInfo
        For Each modelNumber As TelvatoModelNumber In [Enum].GetValues(GetType(TelvatoModelNumber))
            info = GetTelvatoDeviceInfo(modelNumber)
            If Not IsNothing(info) Then
                devices.Add(info)
            End If
        Next
        Return devices
    End Function

    ''' <summary>
    ''' Builds a new instance per call; models without an entry return Nothing.
    ''' </summary>
    Public Shared Function GetTelvatoDeviceInfo(modelNumber As TelvatoModelNumber) As TelvatoDeviceInfo
        Select Case modelNumber
            Case TelvatoModelNumber.SGTHA
                Return New TelvatoDeviceInfo(StringResolver.GetString(-1407418508), StringResolver.GetString(-1407418533), TelvatoModelNumber.SGTHA)
            Case TelvatoModelNumber.SGTHACO2
                Return New TelvatoDeviceInfo(StringResolver.GetString(-1407418705), StringResolver.GetString(-1407418704), TelvatoModelNumber.SGTHACO2)
            Case Else
                Return Nothing
        End Select
    End Function

End Class
