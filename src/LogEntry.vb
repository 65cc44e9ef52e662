''' <summary>
''' One log line: the time it was made, its level and its text.
''' </summary>
Public NotInheritable Class LogEntry
    Public ReadOnly Property DateTime As DateTime
    Public ReadOnly Property LogLevel As LogLevel
    Public Property LogMessage As String

    Public Sub New(ByVal level As LogLevel, ByVal message As String)
        Me.DateTime = Now
        Me.LogLevel = level
        Me.LogMessage = message
    End Sub

    ''' <summary>
    ''' level is a LogLevel member name, as LogLevel.ToString gives it.
    ''' </summary>
    Public Sub New(ByVal level As String, ByVal message As String)
        Me.New(CType([Enum].Parse(GetType(LogLevel), level), LogLevel), message)
    End Sub

    Public Function GetDateTimeStr() As String
        Return DateTime.ToString("yyyy/MM/dd HH:mm:ss")
    End Function

    Public Function GetLogLevelStr() As String
        Return LogLevel.ToString()
    End Function

    Public Function GetMessage() As String
        Return LogMessage
    End Function

    Public Function GetText() As String
        Return LogMessage
    End Function

    Public Sub SetText(ByVal text As String)
        LogMessage = text
    End Sub

    ''' <summary>
    ''' The line written to the log file.
    ''' </summary>
    Public Function GetLogText() As String
        Return String.Join(vbTab, GetDateTimeStr(), GetLogLevelStr(), LogMessage)
    End Function
End Class
