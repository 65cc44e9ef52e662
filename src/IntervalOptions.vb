''' <summary>
''' Supplies six update-interval choices as text, returning the one shared array itself.
''' </summary>
Public NotInheritable Class IntervalOptions
    Private Shared _defaultUpdateIntervalList As String() = {"10", "20", "30", "60", "120", "180"}
    Public Shared Function GetIntervalLabels() As String()
        Return IntervalOptions._defaultUpdateIntervalList
    End Function

End Class
