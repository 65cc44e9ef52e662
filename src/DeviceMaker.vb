''' <summary>
''' Pairs each maker enum value with a fixed display name; CreateDeviceMakerByMakerType builds the
''' pair for one value, and GetAllMakerList builds a list from it.
''' </summary>
Public Class DeviceMaker
    Public Enum NameType
        Alvaro
        Telvato
        Etc
    End Enum

    Public Sub New(name As String, type As NameType)
        _makerName = name
        _makerValue = type
    End Sub

    Private _makerName As String
    Public ReadOnly Property Name() As String
        Get
            Return _makerName
        End Get
    End Property

    Private _makerValue As NameType
    Public ReadOnly Property TypeValue() As NameType
        Get
            Return _makerValue
        End Get
    End Property

    Public Shared Function GetAllMakerList() As List(Of DeviceMaker)
        Dim list As New List(Of DeviceMaker)

        ' Walks the enum in declaration order and skips Etc, so the list holds the Alvaro and
        ' Telvato entries in that order.
        For Each n As NameType In [Enum].GetValues(GetType(NameType))
            If n = NameType.Etc Then
                Continue For
            End If
            Dim maker = CreateDeviceMakerByMakerType(n)
            If IsNothing(maker) Then
                Continue For
            End If
            list.Add(maker)
        Next

        Return list
    End Function

    ''' <summary>
    ''' Returns a new instance on every call, and Nothing for a value outside the three named
    ''' members, such as an integer cast to NameType.
    ''' </summary>
    Public Shared Function CreateDeviceMakerByMakerType(nameVal As NameType) As DeviceMaker
        Select Case nameVal
            Case NameType.Alvaro
                Return New DeviceMaker("オプテム", NameType.Alvaro)
            Case NameType.Telvato
                Return New DeviceMaker("マスプロ", NameType.Telvato)
            Case NameType.Etc
                Return New DeviceMaker("その他", NameType.Etc)
        End Select
        Return Nothing
    End Function
End Class
