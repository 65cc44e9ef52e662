' Maps model-number enum values to device info records that carry display and model strings.
' GetAllDevices passes every enum value through GetDeviceInfo and keeps only those it recognizes,
' in the order Enum.GetValues returns them.
Imports System.Xml.Serialization

Public NotInheritable Class AlvaroDeviceCatalog

    Public Shared Function GetAllDevices() As List(Of AlvaroDeviceInfo)
        Dim alvaroDeviceList As List(Of AlvaroDeviceInfo) = New List(Of AlvaroDeviceInfo)

        For Each deviceType In System.Enum.GetValues(GetType(AlvaroModelNumber))
            Dim optInfo As AlvaroDeviceInfo = AlvaroDeviceCatalog.GetDeviceInfo(CType(deviceType, AlvaroModelNumber))
            ' Enum values without a case in GetDeviceInfo return Nothing and are left out, so
            ' adding an enum member alone does not list it.
            If (IsNothing(optInfo)) Then
                Continue For
            End If

            alvaroDeviceList.Add(optInfo)
        Next

        Return alvaroDeviceList
    End Function

    Public Shared Function GetDeviceInfo(ByVal modelNo As AlvaroModelNumber) As AlvaroDeviceInfo
        Select Case (modelNo)
            Case AlvaroModelNumber.OWU101S
                Return New AlvaroDeviceInfo("OWU-101S(S)", "OWU-101S", AlvaroModelNumber.OWU101S)
            Case AlvaroModelNumber.OWU102S
                Return New AlvaroDeviceInfo("OWU-102S(S)", "OWU-102S", AlvaroModelNumber.OWU102S)
            Case AlvaroModelNumber.OWU201S
                Return New AlvaroDeviceInfo("OWU-201S", "OWU-201S", AlvaroModelNumber.OWU201S)
            ' Unlisted model numbers give Nothing rather than an exception, so callers must check.
            Case Else
                Return Nothing
        End Select

    End Function

End Class
