''' <summary>
''' Shows a device's four text parts in four labels passed in at construction, copying each part of
''' the device's CreateTextInfo result into its label. The labels are blanked on construction and
''' again at the start of every ShowInfo call, so no text from an earlier device remains.
''' </summary>
Public NotInheritable Class DeviceInfoLabels
    Private m_PartOneLabel As Label
    Private m_PartTwoLabel As Label
    Private m_PartThreeLabel As Label
    Private m_PartFourLabel As Label

    Public Sub New(ByRef a_PartOneLabel As Label,
                   ByRef a_PartTwoLabel As Label,
                   ByRef a_PartThreeLabel As Label,
                   ByRef a_PartFourLabel As Label)
        m_PartOneLabel = a_PartOneLabel
        m_PartTwoLabel = a_PartTwoLabel
        m_PartThreeLabel = a_PartThreeLabel
        m_PartFourLabel = a_PartFourLabel
        ClearLabels()
    End Sub

    Private Sub ClearLabels()
        m_PartOneLabel.Text = String.Empty
        m_PartTwoLabel.Text = String.Empty
        m_PartThreeLabel.Text = String.Empty
        m_PartFourLabel.Text = String.Empty
    End Sub

    Public Sub ShowInfo(ByRef a_Device As IDevice)
        ClearLabels()
        Dim texts As DeviceTextInfo
        ' With no device, the labels stay empty from the clear above.
        If IsNothing(a_Device) Then
            Return
        End If
        texts = a_Device.CreateTextInfo()
        m_PartOneLabel.Text = texts.GetPartOne()
        m_PartTwoLabel.Text = texts.GetPartTwo()
        m_PartThreeLabel.Text = texts.GetPartThree()
        m_PartFourLabel.Text = texts.GetPartFour()
    End Sub
End Class
