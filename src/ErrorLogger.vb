' Writes exception reports to a log file in a folder under the application startup path.
' TryLogException formats the exception, builds a path stamped with the current time, makes sure
' the folder exists and then appends the text. The path is handed back so the caller can show it.
' FormatException is public, so the report text can also be built without writing a file.
Imports System.IO

Public NotInheritable Class ErrorLogger

    Private Shared ReadOnly LogFolderName As String = StringResolver.GetString(-1407429588)

    ''' <summary>
    ''' 例外の内容をログファイルに出力します。
    ''' </summary>
    ''' <param name="ex">出力する例外</param>
    ''' <param name="logFilePath">出力したログファイルのパスが入ります。</param>
    ''' <returns>出力できたらTrue</returns>
    Public Shared Function TryLogException(ex As Exception, ByRef logFilePath As String) As Boolean
        ' A null exception returns False before logFilePath is assigned, so the caller's variable
        ' keeps its old value.
        If IsNothing(ex) Then
            Return False
        End If

        Dim logText As String = FormatException(ex)
        ' The path is assigned before the folder check, so the caller receives it even when this
        ' call returns False.
        logFilePath = GetLogFilePath()
        If Not EnsureDirectory(logFilePath) Then
            Return False
        End If

        ' Append mode means that calls resolving to the same file name add to it instead of
        ' overwriting it.
        Using writer As New StreamWriter(logFilePath, True)
            writer.WriteLine(logText)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' 例外の内容をログ出力用の文字列にします。
    ''' </summary>
    Public Shared Function FormatException(ex As Exception) As String
        Dim logText As String = String.Empty
        ' The report is built in sections from resolved format strings. Every format gets the same
        ' trailing resolved string as its last argument. The version, message and stack trace
        ' lines share one format.
        logText &= String.Format(StringResolver.GetString(-1407429569), StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429536), VersionInfo.GetVersionText(), StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429517), StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429559), StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429536), ex.Message, StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429517), StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429709), StringResolver.GetString(-1407429527))
        logText &= String.Format(StringResolver.GetString(-1407429536), ex.StackTrace, StringResolver.GetString(-1407429527))
        Return logText
    End Function

    Private Shared Function GetLogFilePath() As String
        ' The file name comes from a resolved pattern filled with the current time in a resolved
        ' format, so the precision of that format decides when a new file starts.
        Return Path.Combine(Application.StartupPath, LogFolderName, String.Format(StringResolver.GetString(-1407429635), Now.ToString(StringResolver.GetString(-1407429685))))
    End Function

    ''' <summary>
    ''' Returns True if the folder already exists or is created, and any exception from creating it
    ''' becomes False.
    ''' </summary>
    Private Shared Function EnsureDirectory(filePath As String) As Boolean
        Dim directoryPath As String = Path.GetDirectoryName(filePath)
        If Directory.Exists(directoryPath) Then
            Return True
        End If

        Try
            Directory.CreateDirectory(directoryPath)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

End Class
