''' <summary>
''' Holds four unrelated text values behind plain get and set methods. Nothing is validated or
''' derived, and each value stays Nothing until its setter is called.
''' </summary>
Public NotInheritable Class DeviceTextInfo
    Private mPartOne As String
    Private mPartTwo As String
    Private mPartThree As String
    Private mPartFour As String

    Public Function GetPartOne() As String
        Return mPartOne
    End Function

    Public Sub SetPartOne(ByVal value As String)
        mPartOne = value
    End Sub

    Public Function GetPartTwo() As String
        Return mPartTwo
    End Function

    Public Sub SetPartTwo(ByVal value As String)
        mPartTwo = value
    End Sub

    Public Function GetPartThree() As String
        Return mPartThree
    End Function

    Public Sub SetPartThree(ByVal value As String)
        mPartThree = value
    End Sub

    Public Function GetPartFour() As String
        Return mPartFour
    End Function

    Public Sub SetPartFour(ByVal value As String)
        mPartFour = value
    End Sub
End Class
