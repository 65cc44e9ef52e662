''' <summary>
''' Keeps one ValueParser per parameter name, built from a mapping by LoadParams. ApplyValues feeds
''' each received packet to all parsers, and WriteToMap and Describe read their results in
''' dictionary enumeration order.
''' </summary>
Public NotInheritable Class ParamRegistry
    Private _dictAddressInfo As Dictionary(Of String, ValueParser)

    Public Sub New()
        Me._dictAddressInfo = New Dictionary(Of String, ValueParser)
    End Sub

    Public Function LoadParams(ByVal addrInfo As MessageValueMapping) As Boolean
        Try
            Me._dictAddressInfo.Clear()
            For Each param In addrInfo.CnvParamList
                Dim fieldBind As ValueParser = New ValueParser(param)
                ' A repeated ValueName makes Add throw, so LoadParams returns False and keeps the
                ' parsers added before it.
                Me._dictAddressInfo.Add(param.ValueName, fieldBind)
            Next

        Catch
            Return False
        End Try

        Return True
    End Function

    Public Function ApplyValues(ByVal pair As ReceivedPacket) As Boolean
        Try
            For Each field In Me._dictAddressInfo.Values
                ' The first parser that throws stops the loop, and the later parsers are not given
                ' this packet.
                field.ParseData(pair)
            Next
        Catch
            Return False
        End Try

        Return True
    End Function

    Public Function GetParam(ByVal name As String) As ValueParser
        If (Me._dictAddressInfo.ContainsKey(name) = False) Then Return Nothing

        Return Me._dictAddressInfo(name)
    End Function

    Public Function Describe() As String
        Dim result As String = String.Empty
        For Each field In Me._dictAddressInfo.Values
            ' Texts are joined with commas, giving for example "a,b"; an empty registry gives an
            ' empty string.
            If (result <> String.Empty) Then result = result & ","
            result = result & field.GetDisplayText()
        Next

        Return result
    End Function

    Public Function WriteToMap(ByRef modbusUpdateData As EntryList) As Boolean
        Try
            For Each field In Me._dictAddressInfo.Values
                ' -1 marks no address or no value, so a parsed value of exactly -1 is never
                ' written.
                If (field.GetAddress() = -1 OrElse field.GetParsedValue() = -1) Then
                    Continue For
                End If

                modbusUpdateData.AddEntry(field.GetAddress(), field.GetParsedValue())
            Next
        Catch
            Return False
        End Try

        Return True
    End Function
End Class
