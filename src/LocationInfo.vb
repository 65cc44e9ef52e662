' Carries a delay and a latitude/longitude pair; the coordinates are exposed as Double but stored
' as Single.
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Xml.Serialization

Public NotInheritable Class LocationInfo
    Private _delay As Double
    Private _lat As Single
    Private _lng As Single

    Public Property delay As Double
        Get
            Return Me._delay
        End Get
        Set(value As Double)
            Me._delay = value
        End Set
    End Property

    Public Property Latitude As Double
        Get
            Return Me._lat
        End Get
        Set(value As Double)
            ' Narrowing to Single keeps about seven significant digits, so 35.123456789 reads back
            ' near 35.12346.
            Me._lat = CSng(value)
        End Set
    End Property

    Public Property Longitude As Double
        Get
            Return Me._lng
        End Get
        Set(value As Double)
            Me._lng = CSng(value)
        End Set
    End Property
End Class
