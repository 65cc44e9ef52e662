''' <summary>
''' Formats the user name and password with a resolved template, ASCII-encodes the result and
''' returns it as Base64; any exception yields an empty string.
''' </summary>
Public NotInheritable Class Base64Encoder

    Public Shared Function EncodePair(ByVal userName As String, ByVal passWord As String) As String
        Dim resultStr As String
        Try
            resultStr = Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(String.Format(StringResolver.GetString(-1407428367), userName, passWord)))
        Catch ex As Exception
            resultStr = String.Empty
        End Try
        Return resultStr
    End Function

End Class
