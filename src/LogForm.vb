' Shows a log with its title and code in a form that hides instead of closing, so the same
' instance can be reused.
Imports System.ComponentModel

Public NotInheritable Class LogForm
    Public Sub SetLogInfo(deviceName As String, productCode As String, text As String)
        lblLogTitle.Text = deviceName
        lblDate.Text = productCode
        tbLog.Text = text
        ' Puts the caret after the last character.
        tbLog.SelectionStart = text.Length
    End Sub

    Private Sub LogForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        TopMost = False
        ' Cancelling stops the form from being disposed.
        e.Cancel = True
        Me.Hide()
    End Sub
End Class
