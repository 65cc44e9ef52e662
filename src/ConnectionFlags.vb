Public NotInheritable Class ConnectionFlags
    Private _isConnected As Boolean

    Private _isSynchronized As Boolean

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Both flags start False, so a new instance reads as not connected and not synchronized.
        SetIsConnected(False)
        SetIsSynchronized(False)

    End Sub

    Public Function GetIsConnected() As Boolean
        Return _isConnected
    End Function

    Public Sub SetIsConnected(ByVal boolFlag As Boolean)
        _isConnected = boolFlag
    End Sub

    Public Function GetIsSynchronized() As Boolean
        Return _isSynchronized
    End Function

    Public Sub SetIsSynchronized(ByVal boolFlag As Boolean)
        _isSynchronized = boolFlag
    End Sub

End Class
