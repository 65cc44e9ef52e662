' Wraps log4net logging under one directory setting. It obtains a logger, points every
' RollingFileAppender in all repositories at a path built from the directory, writes entries at
' Info level and deletes files dated older than a keep-days window. An empty directory means
' logging is off: the appenders close their files, and TryLog and TryDeleteOldLogs return False.
' TryInitializeLogger must run before TryLog, and TrySetDirectory before logging or pruning. Each
' public Try method catches exceptions and reports failure as False.
Imports log4net
Imports log4net.Appender
Imports log4net.Repository

Public NotInheritable Class LogFileManager

    Private m_logger As ILog
    Private m_directory As String = String.Empty
    Private m_keepDays As Integer

    Public Sub New(keepDays As Integer)
        ' The keep period is at least one day, so 0 or -5 becomes 1.
        If keepDays <= 1 Then
            keepDays = 1
        End If
        m_keepDays = keepDays
    End Sub

    Public Function TryInitializeLogger() As Boolean
        Try
            ' The logger is named after this class's type, found by reflection.
            m_logger = LogManager.GetLogger(Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function TrySetDirectory(directory As String) As Boolean
        Try
            ' The directory is stored before the appenders are updated, so it stays set even when
            ' updating them throws.
            m_directory = directory
            ApplyDirectoryToAppenders()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Sub ApplyDirectoryToAppenders()
        Dim fileAppender As RollingFileAppender
        For Each repository As ILoggerRepository In LogManager.GetAllRepositories()
            For Each appender As IAppender In repository.GetAppenders()
                fileAppender = TryCast(appender, RollingFileAppender)
                If Not IsNothing(fileAppender) Then
                    ' An empty directory closes each rolling appender's file; otherwise the file
                    ' path is replaced and ActivateOptions makes the appender reopen at the new
                    ' path.
                    If IsEmptyDirectory() Then
                        fileAppender.LockingModel.CloseFile()
                    Else
                        fileAppender.File = GetLogFilePath()
                        fileAppender.ActivateOptions()
                    End If
                End If
            Next
        Next
    End Sub

    Public Function TryLog(ByRef entry As LogEntry) As Boolean
        Try
            If IsEmptyDirectory() Then
                Return False
            End If
            ' If TryInitializeLogger has not succeeded, m_logger is Nothing, and the exception
            ' raised here is caught and returned as False.
            m_logger.Info(entry.GetLogText())
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function TryDeleteOldLogs() As Boolean
        Try
            If IsEmptyDirectory() Then
                Return False
            End If

            Dim limitDate As DateTime = Today
            ' For keepDays 7 on day D the limit is D-7; a file dated before it is deleted, and a
            ' file dated exactly D-7 is kept, since Compare returns 1 only when the limit is
            ' later.
            limitDate = limitDate.AddDays(-m_keepDays)
            For Each filePath As String In IO.Directory.GetFiles(GetLogDirectory())
                Dim fileName As String = IO.Path.GetFileName(filePath)
                ' The date is read from the last eight characters of the name's first part and is
                ' formatted and parsed with resolver strings. A name that does not convert throws
                ' inside the inner Try and is skipped, so the loop goes on.
                Dim parts As String() = Split(fileName, StringResolver.GetString(-1407433279))
                Dim fileDate As DateTime
                Try
                    fileDate = DateTime.Parse(Format(CInt(Right(parts(0), 8)), StringResolver.GetString(-1407433258)))
                    If DateTime.Compare(limitDate, fileDate) = 1 Then
                        IO.File.Delete(filePath)
                    End If
                Catch innerEx As Exception
                End Try
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function GetLogDirectory() As String
        Dim result As String = String.Empty
        ' With no directory this returns an empty string; otherwise it appends a resolver string
        ' to the directory.
        If Not IsEmptyDirectory() Then
            result = m_directory & StringResolver.GetString(-1407433435)
        End If
        Return result
    End Function

    Private Function GetLogFilePath() As String
        ' The file path appends that same resolver string once more to the log directory.
        Return GetLogDirectory() & StringResolver.GetString(-1407433435)
    End Function

    Private Function IsEmptyDirectory() As Boolean
        Return m_directory = String.Empty
    End Function
End Class
