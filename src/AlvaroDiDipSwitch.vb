''' <summary>
''' DIP switches 1 to 4 of the digital-input models, with plain get and set; no setter touches
''' another switch, so any combination can occur.
''' </summary>
Public NotInheritable Class AlvaroDiDipSwitch

    Private _switch1 As Boolean

    Private _switch2 As Boolean

    Private _switch3 As Boolean

    Private _switch4 As Boolean

    ''' <summary>
    ''' Every switch starts off.
    ''' </summary>
    Public Sub New()

        SetSwitch1(False)
        SetSwitch2(False)
        SetSwitch3(False)
        SetSwitch4(False)

    End Sub

    Public Function GetSwitch1() As Boolean
        Return _switch1
    End Function

    Public Sub SetSwitch1(value As Boolean)
        _switch1 = value
    End Sub

    Public Function GetSwitch2() As Boolean
        Return _switch2
    End Function

    Public Sub SetSwitch2(value As Boolean)
        _switch2 = value
    End Sub

    Public Function GetSwitch3() As Boolean
        Return _switch3
    End Function

    Public Sub SetSwitch3(value As Boolean)
        _switch3 = value
    End Sub

    Public Function GetSwitch4() As Boolean
        Return _switch4
    End Function

    Public Sub SetSwitch4(value As Boolean)
        _switch4 = value
    End Sub

End Class
