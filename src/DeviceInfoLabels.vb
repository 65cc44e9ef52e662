''' <summary>
''' Shows the four text parts of a device in four labels.
''' </summary>
Public NotInheritable Class DeviceInfoLabels
    Private m_DateTimeLabel As Label
    Private m_LogTypeLabel As Label
    Private m_ErrorTextLabel As Label
    Private m_MessageLabel As Label

    Public Sub New(ByRef a_DateTimeLabel As Label,
                   ByRef a_LogTypeLabel As Label,
                   ByRef a_ErrorTextLabel As Label,
                   ByRef a_MessageLabel As Label)
        m_DateTimeLabel = a_DateTimeLabel
        m_LogTypeLabel = a_LogTypeLabel
        m_ErrorTextLabel = a_ErrorTextLabel
        m_MessageLabel = a_MessageLabel
        ' All labels start blank.
        UpdateBasicInformationLabel()
    End Sub

    Private Sub UpdateBasicInformationLabel()
        m_DateTimeLabel.Text = String.Empty
        m_LogTypeLabel.Text = String.Empty
        m_ErrorTextLabel.Text = String.Empty
        m_MessageLabel.Text = String.Empty
    End Sub

    Public Sub ShowInfo(ByRef a_Device As IDevice)
        ' The labels are cleared first, so a Nothing device leaves them blank instead of showing
        ' the previous device.
        UpdateBasicInformationLabel()
        Dim texts As DeviceTextInfo
        If IsNothing(a_Device) Then
            Return
        End If
        texts = a_Device.CreateTextInfo()
        m_DateTimeLabel.Text = texts.GetPartOne()
        m_LogTypeLabel.Text = texts.GetPartTwo()
        m_ErrorTextLabel.Text = texts.GetPartThree()
        m_MessageLabel.Text = texts.GetPartFour()
    End Sub
End Class
