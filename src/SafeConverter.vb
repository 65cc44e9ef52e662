''' <summary>
''' Converts loosely typed or text input into trimmed strings, unsigned and non-negative integers,
''' hex-parsed numbers, a single character, and UTF-8 text, returning a fallback value (empty
''' string, 0 or -1) instead of throwing on unparsable input. ToCharString builds on ToLong; the
''' other functions are independent.
''' </summary>
Public NotInheritable Class SafeConverter
    Public Shared Function ToTrimmedString(data As Object) As String

        If IsNothing(data) Then
            Return String.Empty
        End If

        Return data.ToString.Trim

    End Function

    Public Shared Function ToUShort(data As Object) As UShort

        Dim temp As UShort = 0

        If IsNothing(data) Then
            Return 0
        End If

        ' Values outside 0 to 65535 fail here, so a returned 0 can mean either a parsed "0" or a
        ' failure.
        If Not UShort.TryParse(data, temp) Then
            Return 0
        End If

        Return temp

    End Function

    Public Shared Function ToNonNegativeInt(data As Object) As Integer

        Dim temp As Integer = -1

        If IsNothing(data) Then
            Return -1
        End If

        If Not Int32.TryParse(data, temp) Then
            Return -1
        End If

        If temp < 0 Then
            Return -1
        End If

        Return temp

    End Function

    Public Shared Function ToLong(data As String) As Long

        Dim dataOut As Long = -1
        Try
            ' Prefixing "&H" makes CLng read the text as hex, e.g. "41" gives 65.
            dataOut = CLng("&H" & data)
        Catch
            dataOut = -1
        End Try
        Return dataOut

    End Function

    Public Shared Function ParseHexShort(data As String) As Int16

        Dim dataOut As Int16 = -1
        Try
            ' HexNumber reads the bits as signed, so "FFFF" also yields -1, indistinguishable from
            ' failure.
            dataOut = Int16.Parse(data, System.Globalization.NumberStyles.HexNumber)
        Catch
            dataOut = -1
        End Try
        Return dataOut

    End Function

    Public Shared Function ToCharString(data As String) As String

        ' "41" becomes 65 and then 'A'; a failed parse passes -1, which Convert.ToChar rejects by
        ' throwing.
        Dim ascii = CInt(ToLong(data))
        Dim ch = Convert.ToChar(ascii)
        Return ch

    End Function

    ''' <summary>
    ''' On success text receives the decoded UTF-8 text. On failure it is left unchanged and
    ''' False is returned.
    ''' </summary>
    Public Shared Function TryHexToString(data As String, start As Integer, length As Integer, ByRef text As String) As Boolean

        Try
            ' Mid is one-based, hence start + 1; start 0, length 4 on "48690A" takes "4869",
            ' giving bytes 0x48 0x69 and "Hi".
            Dim split = Mid(data, start + 1, length)
            ' Floor drops an odd trailing hex digit.
            Dim lenOut = CInt(System.Math.Floor(split.Length / 2))
            Dim arrOut(lenOut - 1) As Byte
            For i = 0 To lenOut - 1
                Dim ch = Mid(split, (i * 2) + 1, 2)
                arrOut(i) = Convert.ToByte(ch, 16)
            Next
            text = System.Text.Encoding.UTF8.GetString(arrOut)
        Catch
            Return False
        End Try

        Return True

    End Function

End Class
