''' <summary>
''' DIP switches 1 to 4 of the analog-input model; all four start off until a caller sets them.
''' </summary>
Public NotInheritable Class AlvaroAiDipSwitch

    Public Property Switch1 As Boolean
    Public Property Switch2 As Boolean
    Public Property Switch3 As Boolean
    Public Property Switch4 As Boolean

    Public Sub New()
        Switch1 = False
        Switch2 = False
        Switch3 = False
        Switch4 = False
    End Sub

End Class
