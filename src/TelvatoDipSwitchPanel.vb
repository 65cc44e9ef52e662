''' <summary>
''' DIP switch panel of the temperature and humidity models (SGTHA, SGTHACO2): the two send
''' interval switches, with the text of the current interval.
''' </summary>
Public NotInheritable Class TelvatoDipSwitchPanel
    Inherits UserControl
    Implements ILocatable

    Private TelvatoDev As TelvatoTempHumDevice
    Private TextBuilder As TelvatoTextInfoBuilder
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
    ''' Nothing is replaced by a new temperature and humidity device. The lock set by SetLocked is
    ''' applied here.
    ''' </summary>
    Public Function SetDevice(dev As IDevice) As Boolean Implements ILocatable.SetDevice
        If (IsNothing(dev)) Then
            TelvatoDev = ActualDeviceFactory.CreateTelvatoTempHumDevice()
        Else
            ' The device passed in must be a TelvatoTempHumDevice.
            TelvatoDev = dev
        End If

        TextBuilder = New TelvatoTextInfoBuilder(TelvatoDev)

        ' Loaded before the handlers are attached, so the load does not write the values back.
        UpdateDisplay()
        UpdateTexts()
        AddHandler Switch1CheckBox.CheckedChanged, AddressOf CheckTH_CheckedChanged
        AddHandler Switch2CheckBox.CheckedChanged, AddressOf CheckTH_CheckedChanged
        SetCheckEnabled(True)

        Return True
    End Function

    Private Sub UpdateDisplay()
        Dim dis As TelvatoDipSwitch = TelvatoDev.GetDipSwitchValue

        Switch1CheckBox.Checked = dis.GetSwitch1
        Switch2CheckBox.Checked = dis.GetSwitch2
    End Sub

    Private Sub CheckTH_CheckedChanged(sender As Object, e As EventArgs)
        Dim dis As New TelvatoDipSwitch
        dis.SetSwitch1(Switch1CheckBox.Checked)
        dis.SetSwitch2(Switch2CheckBox.Checked)
        TelvatoDev.SetDipSwitchValue(dis)

        UpdateTexts()
    End Sub

    Private Sub UpdateTexts()
        IntervalValueLabel.Text = TextBuilder.GetSendIntervalText
    End Sub

    Private Sub SetCheckEnabled(enable As Boolean)
        Dim isEnabled As Boolean = enable

        ' A lock overrides the requested state.
        If isLocked Then
            isEnabled = False
        End If

        Switch1CheckBox.Enabled = isEnabled
        Switch2CheckBox.Enabled = isEnabled
    End Sub

    Public Function GetDevice() As IDevice Implements ILocatable.GetDevice
        Return TelvatoDev
    End Function

End Class
