''' <summary>
''' Holds a list of MessageValueItem entries. The copying constructor builds a new list whose items
''' come from MessageValueItem's copying constructor, so adding or removing entries in one mapping
''' leaves the other's list intact. A Nothing source leaves the list Nothing. GetMinAddress returns
''' the smallest Address, or -1 when the list is empty. For example, addresses 40, 12 and 30 give
''' 12.
''' </summary>
Public NotInheritable Class MessageValueMapping

    Private mParamList As List(Of MessageValueItem)

    Public Sub New()
        mParamList = New List(Of MessageValueItem)()
    End Sub

    Public Sub New(ByVal source As MessageValueMapping)
        Dim copied As List(Of MessageValueItem)
        If Not IsNothing(source) Then
            copied = New List(Of MessageValueItem)()
            For Each param As MessageValueItem In source.CnvParamList
                copied.Add(New MessageValueItem(param))
            Next
            mParamList = copied
        End If
    End Sub

    Public Property CnvParamList As List(Of MessageValueItem)
        Get
            Return mParamList
        End Get
        Set(value As List(Of MessageValueItem))
            mParamList = value
        End Set
    End Property

    Public Sub AddParam(ByVal param As MessageValueItem)
        mParamList.Add(param)
    End Sub

    '----------------------------------------------------------------------------------------
    '	最小アドレスを返す（無ければ -1）
    '----------------------------------------------------------------------------------------
    Public Function GetMinAddress() As Integer
        Dim addresses As New List(Of Integer)()
        Dim param As MessageValueItem
        For Each param In mParamList
            addresses.Add(param.Address)
        Next
        If addresses.Count = 0 Then
            Return -1
        End If
        Return addresses.Min()
    End Function

End Class
