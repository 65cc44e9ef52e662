''' <summary>
''' Texts shared by the grids.
''' </summary>
Public NotInheritable Class GridTexts
    ''' <summary>
    ''' Header of the number format column, whose cells choose decimal or hexadecimal.
    ''' </summary>
    Public Shared Function GetFormatHeader() As String
        Return "Format"
    End Function
End Class
