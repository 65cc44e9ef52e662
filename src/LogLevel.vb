''' <summary>
''' Severity of a log entry. Its member names are the level text shown in the log grid and file.
''' </summary>
Public Enum LogLevel
    INFO
    NOTICE
    WARNING
    [ERROR]
    FATAL
End Enum
