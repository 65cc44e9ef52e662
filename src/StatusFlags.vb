''' <summary>
''' All four flags start False until a caller sets them.
''' </summary>
Public NotInheritable Class StatusFlags

    Public Property ShowBanner As Boolean
    Public Property EnableLogging As Boolean
    Public Property AutoStart As Boolean
    Public Property Verbose As Boolean

    Public Sub New()
        ShowBanner = False
        EnableLogging = False
        AutoStart = False
        Verbose = False
    End Sub

End Class
