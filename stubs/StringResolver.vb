''' <summary>
''' Stand-in for the obfuscator's string table, which the repository does not hold. GetString
''' returns the id's own decimal text and decodes nothing, so distinct ids stay distinct.
''' </summary>
Public NotInheritable Class StringResolver
    Public Shared Function GetString(id As Integer) As String
        Return id.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
