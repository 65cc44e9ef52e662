''' <summary>
''' Holds the ValueKind enum, whose only member is NonNumber with value 0.
''' </summary>
Public NotInheritable Class ValueKinds
    Public Enum ValueKind As Integer
        NonNumber = 0
    End Enum
End Class
