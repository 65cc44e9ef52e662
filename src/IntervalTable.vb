''' <summary>
''' Returns one shared array of preset intervals, the strings 600, 1200 and 1800.
''' </summary>
Public NotInheritable Class IntervalTable

    Private Shared sPresetIntervals As String() = New String() {CStr(600), CStr(1200), CStr(1800)}

    Public Shared Function GetPresetIntervals() As String()
        Return sPresetIntervals
    End Function

End Class
