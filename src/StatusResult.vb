''' <summary>
''' Result of a status check; the values are fixed at construction and have no setters.
''' </summary>
Public NotInheritable Class StatusResult
    Private mConnected As Boolean = False
    Private mStatusText As String = String.Empty
    Private mStatusCode As Integer = 0

#Region "Class Constructors"
    Public Sub New(connected As Boolean,
                   statusText As String,
                   statusCode As Integer)
        mConnected = connected
        mStatusText = statusText
        mStatusCode = statusCode
    End Sub
#End Region

#Region "Properties"
    Public Function GetSuccess() As Boolean
        Return mConnected
    End Function
    Public Function GetMessage() As String
        Return mStatusText
    End Function
    Public Function GetResultCode() As Integer
        Return mStatusCode
    End Function
#End Region

End Class
