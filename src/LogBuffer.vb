''' <summary>
''' Keeps the most recent log entries in a list capped at MaxEntries, dropping the oldest entry when
''' an add goes past the cap.
''' </summary>
Public NotInheritable Class LogBuffer
    Public Entries As List(Of LogEntry)
    Public MaxEntries As Integer

    Public Sub New()
        Me.MaxEntries = 300
        Me.Entries = New List(Of LogEntry)
    End Sub

    Public Sub Add(ByVal level As String, ByVal msg As String)
        Me.Entries.Add(New LogEntry(level, msg))
        Me.LimitEntryCount()

        Return
    End Sub

    Public Sub Add(ByRef log As LogEntry)
        Me.Entries.Add(log)
        Me.LimitEntryCount()

        Return
    End Sub

    Private Sub LimitEntryCount()
        ' One entry goes per add. With a cap of 300, the 301st add drops entry 0.
        If (Me.Entries.Count > Me.MaxEntries) Then
            Me.Entries.RemoveAt(0)
        End If

        Return
    End Sub

    Public Function GetEntries() As List(Of LogEntry)
        Return Me.Entries
    End Function

End Class
