' Builds IDevice instances for each maker and model, either from a deserialized JSON object or
' from enum values. CreateByObject reads the "Maker" and "ModelNumber" entries and parses them
' into the maker and model enums. It then deserializes the whole object text into the device class
' for that model. CreateActualDevice dispatches on the maker to a per-maker method, which creates
' the class for the model and stamps the exact model onto it. Every failure path returns Nothing
' instead of throwing.
Imports Newtonsoft.Json

Public Class ActualDeviceFactory
    Public Shared Function CreateByObject(ByRef obj As Object) As IDevice
        Dim typeName As String = Nothing
        ' Late-bound default-property lookup on obj; if obj has no such indexer or the lookup
        ' throws, the result is Nothing.
        Try
            typeName = obj("Maker")
        Catch
            Return Nothing
        End Try

        Dim maker As DeviceMaker.NameType
        ' Enum.TryParse matches member names and also accepts numeric text, so a number matching
        ' no member still parses; such a value matches no Case below and ends at the final Return
        ' Nothing.
        Dim result = [Enum].TryParse(typeName, maker)
        If result = False Then
            Return Nothing
        End If

        Dim modelNumberText As String = Nothing
        Try
            modelNumberText = obj("ModelNumber")
        Catch
            Return Nothing
        End Try

        ' Several models share one class, for example OWU101S and OWU102S both become
        ' AlvaroDiDevice, so the model must come from the text itself; the text passed is
        ' obj.ToString, and any deserialization exception returns Nothing.
        Try
            Select Case maker
                Case DeviceMaker.NameType.Alvaro
                    Dim alvaroModelNumber As AlvaroModelNumber
                    Dim result2 = [Enum].TryParse(modelNumberText, alvaroModelNumber)
                    If result2 = False Then
                        Return Nothing
                    End If

                    Select Case alvaroModelNumber
                        Case AlvaroModelNumber.OWU101S
                            Return JsonConvert.DeserializeObject(Of AlvaroDiDevice)(obj.ToString)
                        Case AlvaroModelNumber.OWU102S
                            Return JsonConvert.DeserializeObject(Of AlvaroDiDevice)(obj.ToString)
                        Case AlvaroModelNumber.OWU201S
                            Return JsonConvert.DeserializeObject(Of AlvaroAiDevice)(obj.ToString)
                    End Select
                Case DeviceMaker.NameType.Telvato
                    Dim telvatoModelNumber As TelvatoModelNumber
                    Dim result2 = [Enum].TryParse(modelNumberText, telvatoModelNumber)
                    If result2 = False Then
                        Return Nothing
                    End If

                    Select Case telvatoModelNumber
                        Case TelvatoModelNumber.SGTHA
                            Return JsonConvert.DeserializeObject(Of TelvatoTempHumDevice)(obj.ToString)
                        Case TelvatoModelNumber.SGTHACO2
                            Return JsonConvert.DeserializeObject(Of TelvatoTempHumDevice)(obj.ToString)
                    End Select
                Case DeviceMaker.NameType.Etc
                    Return JsonConvert.DeserializeObject(Of EtcDevice)(obj.ToString)
            End Select
        Catch
            Return Nothing
        End Try

        ' Reached when the model parsed but matched no Case, since a VB Select Case does not fall
        ' through.
        Return Nothing
    End Function

    ''' <summary>
    ''' Expects modelNumberType to be a member of the chosen maker's own model enum, and ignores it
    ''' for Etc; returns Nothing for an unknown maker, a Nothing model or a model with no device
    ''' class.
    ''' </summary>
    Public Shared Function CreateActualDevice(makerType As DeviceMaker.NameType, modelNumberType As [Enum]) As IDevice
        Dim retVal As IDevice = Nothing

        Select Case makerType
            Case DeviceMaker.NameType.Alvaro
                retVal = CreateAlvaroDeviceByModelNumber(modelNumberType)
            Case DeviceMaker.NameType.Telvato
                retVal = CreateTelvatoDeviceByModelNumber(modelNumberType)
            Case DeviceMaker.NameType.Etc
                retVal = CreateEtcDevice()
            Case Else
                Return Nothing
        End Select

        Return retVal
    End Function

    Public Shared Function CreateEtcDevice() As EtcDevice
        Return New EtcDevice()
    End Function

    Public Shared Function CreateAlvaroDeviceByModelNumber(modelNumber As [Enum]) As IDevice
        If IsNothing(modelNumber) Then
            Return Nothing
        End If

        ' ModelNumber is assigned after creation because the class alone does not fix the model;
        ' OWU101S and OWU102S both yield AlvaroDiDevice.
        Dim type As AlvaroModelNumber = CType(modelNumber, AlvaroModelNumber)
        Select Case type
            Case AlvaroModelNumber.OWU101S
                Dim obj As AlvaroDiDevice = CreateAlvaroDiDevice()
                obj.ModelNumber = type
                Return obj
            Case AlvaroModelNumber.OWU102S
                Dim obj As AlvaroDiDevice = CreateAlvaroDiDevice()
                obj.ModelNumber = type
                Return obj
            Case AlvaroModelNumber.OWU201S
                Dim obj As AlvaroAiDevice = CreateAlvaroAiDevice()
                obj.ModelNumber = type
                Return obj
        End Select
        Return Nothing
    End Function

    Public Shared Function CreateTelvatoDeviceByModelNumber(modelNumber As [Enum]) As IDevice
        If IsNothing(modelNumber) Then
            Return Nothing
        End If

        Dim type As TelvatoModelNumber = CType(modelNumber, TelvatoModelNumber)
        ' SGTHA and SGTHACO2 both create TelvatoTempHumDevice, and the ModelNumber set here later
        ' decides whether its message mapping includes the Co2 item.
        Select Case type
            Case TelvatoModelNumber.SGTHA
                Dim obj As TelvatoTempHumDevice = CreateTelvatoTempHumDevice()
                obj.ModelNumber = type
                Return obj
            Case TelvatoModelNumber.SGTHACO2
                Dim obj As TelvatoTempHumDevice = CreateTelvatoTempHumDevice()
                obj.ModelNumber = type
                Return obj
        End Select
        Return Nothing
    End Function

    Public Shared Function CreateAlvaroDiDevice() As AlvaroDiDevice
        Return New AlvaroDiDevice()
    End Function

    Public Shared Function CreateAlvaroAiDevice() As AlvaroAiDevice
        Return New AlvaroAiDevice()
    End Function

    Public Shared Function CreateTelvatoTempHumDevice() As TelvatoTempHumDevice
        Return New TelvatoTempHumDevice()
    End Function
End Class
