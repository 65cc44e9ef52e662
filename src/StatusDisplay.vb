' Shows a single status line in a label, painting INFO messages black and every other level red.
' ShowInfo, ShowError and ClearStatus all go through ShowMessage.
Imports System.Xml.Serialization

Public NotInheritable Class StatusDisplay
    Private _label As System.Windows.Forms.Label

    Public Sub New(ByRef label As System.Windows.Forms.Label)
        Me._label = label
        ' The label starts empty and black.
        Me.ClearStatus()
    End Sub

    Public Sub ShowMessage(ByVal log As LogEntry)
        If (log.LogLevel = LogLevel.INFO) Then
            Me._label.ForeColor = System.Drawing.Color.Black
        Else
            Me._label.ForeColor = System.Drawing.Color.Red
        End If

        Me._label.Text = log.LogMessage

        Return
    End Sub

    Public Sub ShowInfo(ByVal msg As String)
        Me.ShowMessage(New LogEntry(LogLevel.INFO, msg))
        Return
    End Sub

    Public Sub ShowError(ByVal msg As String)
        Me.ShowMessage(New LogEntry(LogLevel.ERROR, msg))
        Return
    End Sub

    Public Sub ClearStatus()
        Me.ShowMessage(New LogEntry(LogLevel.INFO, String.Empty))
        Return
    End Sub

    Public Sub DisposeLabel()
        ' Disposes the label that was passed to the constructor, not a copy of it.
        Me._label.Dispose()
        Return
    End Sub


End Class
