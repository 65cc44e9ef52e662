''' <summary>
''' 状態表示用の文字列を返す
''' </summary>
Public NotInheritable Class StatusTextHelper

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Codes 0 to 7 each map to a resolved label string; any other code gives an empty string
    ''' rather than an error.
    ''' </summary>
    Public Shared Function GetStatusLabel(aStatus As Integer) As String
        Select Case aStatus
            Case 0
                Return StringResolver.GetString(-1407428413)
            Case 1
                Return StringResolver.GetString(-1407428562)
            Case 2
                Return StringResolver.GetString(-1407428553)
            Case 3
                Return StringResolver.GetString(-1407428608)
            Case 4
                Return StringResolver.GetString(-1407428503)
            Case 5
                Return StringResolver.GetString(-1407428494)
            Case 6
                Return StringResolver.GetString(-1407428517)
            Case 7
                Return StringResolver.GetString(-1407428700)
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Uses the same 0 to 7 range as GetStatusLabel, each code with its own detail string, and
    ''' returns an empty string outside it.
    ''' </summary>
    Public Shared Function GetStatusDetail(aStatus As Integer) As String
        Select Case aStatus
            Case 0
                Return StringResolver.GetString(-1407428721)
            Case 1
                Return StringResolver.GetString(-1407428632)
            Case 2
                Return StringResolver.GetString(-1407428663)
            Case 3
                Return StringResolver.GetString(-1407428822)
            Case 4
                Return StringResolver.GetString(-1407428853)
            Case 5
                Return StringResolver.GetString(-1407428756)
            Case 6
                Return StringResolver.GetString(-1407428787)
            Case 7
                Return StringResolver.GetString(-1407428946)
            Case Else
                Return String.Empty
        End Select

    End Function

    Public Shared Function GetFieldValue(aMapping As BasicInfoMapping, aKey As String) As String
        ' aKey is a String tested against Integer cases, so it is converted to a number first: "3"
        ' selects ReceiveDay, and a key that cannot be converted raises an InvalidCastException
        ' instead of reaching Case Else.
        Select Case aKey
            Case 0
                ' Keys 0 to 7 each return one field of aMapping as text.
                Return aMapping.SeqNo.ToString()
            Case 1
                Return aMapping.ReceiveYear.ToString()
            Case 2
                Return aMapping.ReceiveMonth.ToString()
            Case 3
                Return aMapping.ReceiveDay.ToString()
            Case 4
                Return aMapping.ReceiveHour.ToString()
            Case 5
                Return aMapping.ReceiveMin.ToString()
            Case 6
                Return aMapping.ReceiveSec.ToString()
            Case 7
                ' CommStatus is returned through its own ToString, not mapped through
                ' GetStatusLabel.
                Return aMapping.CommStatus.ToString()
            Case Else
                Return String.Empty
        End Select

    End Function

End Class
