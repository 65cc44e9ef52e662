''' <summary>
''' Immutable pair of an address number and an integer value, both fixed when the object is
''' constructed.
''' </summary>
Public NotInheritable Class AddressedValue
    Private _addressNo As Integer
    Private _value As Integer

    Public Sub New(ByVal addrNo As Integer, ByVal val As Integer)
        Me._addressNo = addrNo
        Me._value = val
    End Sub

    Public Function GetAddress() As Integer
        Return Me._addressNo
    End Function

    Public Function GetValue() As Integer
        Return Me._value
    End Function

End Class
