''' <summary>
''' Four independent flags with plain get and set; no setter touches another flag, so any
''' combination can occur.
''' </summary>
Public NotInheritable Class StatusFlags2

    Private _enabled As Boolean

    Private _active As Boolean

    Private _suspended As Boolean

    Private _hidden As Boolean

    ''' <summary>
    ''' Every flag starts False.
    ''' </summary>
    Public Sub New()

        SetEnabled(False)
        SetActive(False)
        SetSuspended(False)
        SetHidden(False)

    End Sub

    Public Function GetEnabled() As Boolean
        Return _enabled
    End Function

    Public Sub SetEnabled(value As Boolean)
        _enabled = value
    End Sub

    Public Function GetActive() As Boolean
        Return _active
    End Function

    Public Sub SetActive(value As Boolean)
        _active = value
    End Sub

    Public Function GetSuspended() As Boolean
        Return _suspended
    End Function

    Public Sub SetSuspended(value As Boolean)
        _suspended = value
    End Sub

    Public Function GetHidden() As Boolean
        Return _hidden
    End Function

    Public Sub SetHidden(value As Boolean)
        _hidden = value
    End Sub

End Class
