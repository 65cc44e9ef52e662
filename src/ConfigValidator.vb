''' <summary>
''' Checks a five-item result list and records its values. Validate changes nothing unless the list
''' has exactly five entries, item 4 equals a resolved string and item 0 parses as an integer. When
''' all three hold, item 4 becomes the update text, item 0 becomes the number returned by GetId, and
''' the status becomes Validated. For example, {"3", …, match} gives GetId 3. Every status change,
''' including construction and Clear, raises StateChanged with this instance, so listeners can
''' re-read its state. Describe concatenates three formatted parts holding the status, the update
''' text and the number.
''' </summary>
Public NotInheritable Class ConfigValidator

    Public Event StateChanged As ValidationStateHandler
    Public Delegate Sub ValidationStateHandler(ByVal sender As ConfigValidator)

    Private _comVal As Integer
    Private _updateDateString As String
    Private _status As ValidationState

    Sub New()
        Initialize()
    End Sub

    '----------------------------------------------------------------------------------------
    '	Update	処理空化
    '----------------------------------------------------------------------------------------
    Private Sub Initialize()
        _comVal = Nothing
        _updateDateString = String.Empty
        ChangeStatus(ValidationState.Unvalidated)

    End Sub

    '	状態を可変する。
    Private Sub ChangeStatus(sts As ValidationState)
        _status = sts
        '大元のクラスに伝達させる
        RaiseEvent StateChanged(Me)
    End Sub


    Public Sub Validate(items As List(Of String))

        Dim comPort As Integer
        Dim updatedAt As String

        If Not (items.Count = 5) Then

            Return
        End If

        '返却結果確認
        updatedAt = String.Empty
        If (Not _CheckAtcmdUpdate(items, updatedAt)) Then
            Return
        End If
        comPort = 0
        If Not _CheckComPort(items, comPort) Then
            Return
        End If

        _updateDateString = updatedAt
        _comVal = comPort
        ChangeStatus(ValidationState.Validated)
    End Sub

    Private Function _CheckAtcmdUpdate(items As List(Of String), ByRef cmdResult As String) As Boolean

        Try
            cmdResult = items(4)
        Catch ex As Exception
            Return False
        End Try

        If cmdResult.Equals(StringResolver.GetString(-1407433055)) Then
            Return True
        End If
        Return False
    End Function

    Private Function _CheckComPort(items As List(Of String), ByRef comport As Integer) As Boolean
        Dim comStr As String

        Try
            comStr = items.Item(0)
            If Integer.TryParse(comStr, comport) = False Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Sub Clear()
        Initialize()
    End Sub

    Public Function IsValidated() As Boolean
        If _status = ValidationState.Validated Then
            Return True
        End If
        Return False
    End Function

    Public Function GetState() As ValidationState
        Return _status
    End Function

    Public Function GetId() As Integer
        Return _comVal

    End Function

    Public Function Describe() As String
        Dim updateData As String = String.Empty
        updateData += String.Format(StringResolver.GetString(-1407433031), _status.ToString)
        updateData += String.Format(StringResolver.GetString(-1407433061), _updateDateString)
        updateData += String.Format(StringResolver.GetString(-1407432961), _comVal)
        Return updateData
    End Function

End Class
