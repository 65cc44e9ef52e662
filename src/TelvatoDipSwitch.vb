''' <summary>
''' DIP switches 1 and 2 of the temperature and humidity models.
''' </summary>
Public NotInheritable Class TelvatoDipSwitch
    Private _switch1 As Boolean

    Private _switch2 As Boolean

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Both switches start off.
        SetSwitch1(False)
        SetSwitch2(False)

    End Sub

    Public Function GetSwitch1() As Boolean
        Return _switch1
    End Function

    Public Sub SetSwitch1(ByVal boolFlag As Boolean)
        _switch1 = boolFlag
    End Sub

    Public Function GetSwitch2() As Boolean
        Return _switch2
    End Function

    Public Sub SetSwitch2(ByVal boolFlag As Boolean)
        _switch2 = boolFlag
    End Sub

End Class
