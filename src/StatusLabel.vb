''' <summary>
''' Turns a WinForms label into a colored status box. The constructor clears the label and gives it
''' centered text, a border and a gray background. The ShowGreen, ShowGold, ShowOrange, ShowRed and
''' ShowGray helpers pass a color choice to ShowStatus, which sets the background, text color and
''' text together. Calls from a thread other than the one that owns the label are marshalled onto
''' that thread first.
''' </summary>
Public NotInheritable Class StatusLabel

    Private mControl As Label

    Public Sub New(ByRef msgBox As Label)
        Me.mControl = msgBox
        With Me.mControl
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
            .BorderStyle = BorderStyle.FixedSingle
            .BackColor = Color.Gray
        End With
    End Sub

    Public Sub ShowGreen(ByVal msgStr As String)
        Me.ShowStatus(StatusColor.Green, msgStr)
    End Sub

    Public Sub ShowGold(ByVal msgStr As String)
        Me.ShowStatus(StatusColor.Gold, msgStr)
    End Sub

    Public Sub ShowOrange(ByVal msgStr As String)
        Me.ShowStatus(StatusColor.Orange, msgStr)
    End Sub

    Public Sub ShowRed(ByVal msgStr As String)
        Me.ShowStatus(StatusColor.Red, msgStr)
    End Sub

    Public Sub ShowGray(ByVal msgStr As String)
        Me.ShowStatus(StatusColor.Gray, msgStr)
    End Sub

    Private Delegate Sub StatusCallback(ByVal tColor As StatusColor, ByVal msgStr As String)
    Public Sub ShowStatus(ByVal tColor As StatusColor, ByVal msgStr As String)
        If Me.mControl.InvokeRequired Then
            ' Invoke re-enters ShowStatus on the owning thread with the same arguments, where
            ' InvokeRequired is False. The calling thread blocks until the update finishes.
            Me.mControl.Invoke(New StatusCallback(AddressOf ShowStatus), New Object() {tColor, msgStr})
        Else
            Dim backColor As Color
            Dim foreColor As Color
            Select Case tColor
                Case StatusColor.Green
                    backColor = Color.Chartreuse
                    foreColor = Color.Black
                Case StatusColor.Gold
                    backColor = Color.Gold
                    foreColor = Color.Black
                Case StatusColor.Orange
                    backColor = Color.Orange
                    foreColor = Color.Black
                Case StatusColor.Red
                    backColor = Color.Red
                    foreColor = Color.White
                Case StatusColor.Gray
                    backColor = Color.Gray
                    foreColor = Color.Silver
                ' Any other StatusColor value falls back to a white background with black text.
                Case Else
                    backColor = Color.White
                    foreColor = Color.Black
            End Select
            ' All three properties are set in one step on the owning thread, so color and text
            ' always change together.
            With Me.mControl
                .BackColor = backColor
                .ForeColor = foreColor
                .Text = msgStr
            End With
        End If
    End Sub

End Class
