''' <summary>
''' DIP switch panel of the analog-input model (OWU201S): send type, lamp and send interval
''' switches, with the texts of the current settings.
''' </summary>
Public NotInheritable Class AlvaroAiDipSwitchPanel
    Inherits UserControl
    Implements ILocatable

    Private AlvaroAIDev As AlvaroAiDevice
    Private TextBuilder As AlvaroAiTextInfoBuilder
    Private isLocked As Boolean = False

    Private Property LocatableLocation As Point Implements ILocatable.Location
        Get
            Return Me.Location
        End Get
        Set(value As Point)
            Me.Location = value
        End Set
    End Property

    Private Function GetLocation() As Point Implements ILocatable.GetLocation
        Return Me.Location
    End Function

    Private Sub SetLocation(pt As Point) Implements ILocatable.SetLocation
        Me.Location = pt
    End Sub

    Public Sub SetLocked(locked As Boolean) Implements ILocatable.SetLocked
        isLocked = locked
    End Sub

    ''' <summary>
    ''' Nothing is replaced by a new AI device. The lock set by SetLocked is applied here.
    ''' </summary>
    Public Function SetDevice(dev As IDevice) As Boolean Implements ILocatable.SetDevice
        If (IsNothing(dev)) Then
            AlvaroAIDev = ActualDeviceFactory.CreateAlvaroAiDevice()
        Else
            ' The device passed in must be an AlvaroAiDevice.
            AlvaroAIDev = dev
        End If

        TextBuilder = New AlvaroAiTextInfoBuilder(AlvaroAIDev)

        ' Loaded before the handlers are attached, so the load does not write the values back.
        UpdateDisplay()
        UpdateTexts()
        AddHandler SendTypeCheckBox.CheckedChanged, AddressOf CheckAI_CheckedChanged
        AddHandler LampCheckBox.CheckedChanged, AddressOf CheckAI_CheckedChanged
        AddHandler Interval1CheckBox.CheckedChanged, AddressOf CheckAI_CheckedChanged
        AddHandler Interval2CheckBox.CheckedChanged, AddressOf CheckAI_CheckedChanged
        SetCheckEnabled(True)

        Return True
    End Function

    Private Sub UpdateDisplay()
        Dim dis As AlvaroAiDipSwitch = AlvaroAIDev.GetDipSwitchValue

        SendTypeCheckBox.Checked = dis.Switch1
        LampCheckBox.Checked = dis.Switch2
        Interval1CheckBox.Checked = dis.Switch3
        Interval2CheckBox.Checked = dis.Switch4
    End Sub

    Private Sub CheckAI_CheckedChanged(sender As Object, e As EventArgs)
        Dim dis As New AlvaroAiDipSwitch
        dis.Switch1 = SendTypeCheckBox.Checked
        dis.Switch2 = LampCheckBox.Checked
        dis.Switch3 = Interval1CheckBox.Checked
        dis.Switch4 = Interval2CheckBox.Checked
        AlvaroAIDev.SetDipSwitchValue(dis)

        UpdateTexts()
    End Sub

    Private Sub UpdateTexts()
        SendTypeValueLabel.Text = TextBuilder.GetSendTypeText
        LampValueLabel.Text = TextBuilder.GetLampText
        IntervalValueLabel.Text = TextBuilder.GetSendIntervalText
    End Sub

    Private Sub SetCheckEnabled(enable As Boolean)
        Dim isEnabled As Boolean = enable

        ' A lock overrides the requested state.
        If isLocked Then
            isEnabled = False
        End If

        SendTypeCheckBox.Enabled = isEnabled
        LampCheckBox.Enabled = isEnabled
        Interval1CheckBox.Enabled = isEnabled
        Interval2CheckBox.Enabled = isEnabled
    End Sub

    Public Function GetDevice() As IDevice Implements ILocatable.GetDevice
        Return AlvaroAIDev
    End Function

End Class
