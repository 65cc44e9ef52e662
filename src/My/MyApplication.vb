' Handles exceptions that reach the application's UnhandledException event. It first tries to log
' the exception, then shows a message box built from resolved text, the exception message and the
' log file path.
Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' 未処理の例外をログに出力してメッセージを表示します。
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Try
                Dim logFilePath As String = String.Empty
                Dim isLogged As Boolean = ErrorLogger.TryLogException(e.Exception, logFilePath)
                Dim message As String = String.Empty
                message &= StringResolver.GetString(-1407419970)
                message = message & e.Exception.Message & StringResolver.GetString(-1407429527)
                message &= StringResolver.GetString(-1407429527)
                ' The path is shown only after a successful write, because on failure logFilePath
                ' may be empty or name a file that was never written.
                If isLogged Then
                    message &= StringResolver.GetString(-1407420013)
                    message = message & logFilePath & StringResolver.GetString(-1407429527)
                End If
                message &= StringResolver.GetString(-1407429527)
                message &= StringResolver.GetString(-1407419910)
                ShowErrorMessage(message)
            Finally
            End Try
        End Sub

        Private Sub ShowErrorMessage(message As String)
            ' Shows the message with a resolved caption, an OK button only and the Hand icon.
            MessageBox.Show(message, StringResolver.GetString(-1407419951), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Sub

    End Class

End Namespace
