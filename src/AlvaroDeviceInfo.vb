''' <summary>
''' Holds the name and display model text for one Alvaro model; DispName joins the display model
''' text and the name with a single space, so "X" and "Y" give "X Y".
''' </summary>
Public Class AlvaroDeviceInfo
    Public Sub New(name As String, dispModelNumber As String, modelNumber As AlvaroModelNumber)
        _name = name
        _dispModelNumber = dispModelNumber
        _modelNumber = modelNumber
    End Sub

    Private _name As String
    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

    Private _modelNumber As AlvaroModelNumber
    Public ReadOnly Property ModelNumber() As AlvaroModelNumber
        Get
            Return _modelNumber
        End Get
    End Property

    Private _dispModelNumber As String
    Public ReadOnly Property DispName() As String
        Get
            Return String.Format("{0} {1}", _dispModelNumber, _name)
        End Get
    End Property
End Class
