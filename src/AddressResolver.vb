''' <summary>
''' Turns an integer address into an AddressType and a value. Numbers under five digits count as
''' CoilDiscretes with the value unchanged, so 1234 gives CoilDiscretes and 1234. Longer numbers
''' have their leading digits compared with the string form of each AddressType member. At the first
''' match, the remaining digits become the value, and a zero value returns False. With no match, the
''' result is False and the type is Unknown.
''' </summary>
Public NotInheritable Class AddressResolver

    Public Shared Function TryParseAddress(inputAddress As Integer, ByRef outTypeAddress As AddressType, ByRef outValue As Integer) As Boolean
        If inputAddress.ToString().Length < 5 Then '第5桁目（PDUアドレス）が省略されていた場合の補正
            outTypeAddress = AddressType.CoilDiscretes
            outValue = inputAddress
            Return True
        End If

        'fileref(4)・pduadress(5)を判定してアドレスタイプを取得
        outTypeAddress = AddressType.Unknown
        For Each type In GetType(AddressType).GetEnumValues()
            Dim value As String = type

            Dim len As Integer = value.Length
            If Left(inputAddress, len) = value Then
                outTypeAddress = value
                outValue = CInt(Mid(inputAddress, len + 1, inputAddress.ToString().Length - 1))
                If outValue = 0 Then
                    Return False
                Else
                    Return True
                End If
            End If
        Next

        Return False
    End Function


End Class
