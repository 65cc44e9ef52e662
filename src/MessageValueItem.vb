''' <summary>
''' Holds one named message value with its conversion parameter text, a register address and a memo;
''' the strings default to empty and the address to -1.
''' </summary>
Public NotInheritable Class MessageValueItem

    Public Sub New()
    End Sub

    Public Sub New(ByVal valueName As String, ByVal cnvParam As String, ByVal memo As String)
        _ValueName = valueName
        _CnvParam = cnvParam
        ' The three-argument constructor always starts the address at -1, so the address has to be
        ' set separately.
        _Address = -1
        _Memo = memo
    End Sub

    Public Sub New(ByVal src As MessageValueItem)
        ' Copying from Nothing leaves every field at its default instead of throwing.
        If IsNothing(src) Then
            Return
        End If

        _ValueName = src.ValueName
        _CnvParam = src.CnvParam
        _Address = src.Address
        _Memo = src.Memo
    End Sub

    Public Property ValueName As String
        Get
            Return _ValueName
        End Get
        Set
            _ValueName = Value
        End Set
    End Property

    Public Property CnvParam As String
        Get
            Return _CnvParam
        End Get
        Set
            _CnvParam = Value
        End Set
    End Property

    Public Property Address As Integer
        Get
            Return _Address
        End Get
        Set
            _Address = Value
        End Set
    End Property

    Public Property Memo As String
        Get
            Return _Memo
        End Get
        Set
            _Memo = Value
        End Set
    End Property

    Private _ValueName As String = String.Empty
    Private _CnvParam As String = String.Empty
    Private _Address As Integer = -1
    Private _Memo As String = String.Empty

End Class
