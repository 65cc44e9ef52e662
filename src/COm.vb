''' <summary>
''' Texts shared by the grids.
''' </summary>
Public NotInheritable Class COm
    ''' <summary>
    ''' Header of the number format column, whose cells choose decimal or hexadecimal.
    ''' </summary>
    Public Shared Function GetHdrFormat() As String
        Return "Format"
    End Function
End Class
