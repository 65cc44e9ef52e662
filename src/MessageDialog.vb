''' <summary>
''' A message form, centered on its parent, that shows the text passed in when it loads. Both
''' buttons raise DialogClosed before closing: OK passes False and Cancel passes True, so handlers
''' must read the flag this way round.
''' </summary>
Public NotInheritable Class MessageDialog

    Private m_message As String = String.Empty

    Public Event DialogClosed As ClosedCallback

    Public Delegate Sub ClosedCallback(result As Boolean)

    Public Sub New(message As String)
        InitializeComponent()
        m_message = message
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub MessageDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        MessageLabel.Text = m_message
    End Sub

    Private Sub OkButton_Click() Handles OkButton.Click
        CloseDialog(False)
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        CloseDialog(True)
    End Sub

    Private Sub CloseDialog(result As Boolean)
        RaiseEvent DialogClosed(result)
        Close()
    End Sub
End Class
