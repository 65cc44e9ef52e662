''' <summary>
''' A panel that mirrors a device's four DIP switches in checkboxes and shows five labels derived
''' from them. SetDevice must run first: it binds the given device, or one from ActualDeviceFactory
''' when Nothing is passed, wraps it in a text builder, loads the switch states into the checkboxes,
''' fills the labels, and only then hooks the checkbox events. After that, each toggle writes all
''' four states back to the device and refreshes the labels. The lock flag only takes effect when
''' SetDevice enables the checkboxes, so SetLocked must be called before it.
''' </summary>
Public NotInheritable Class AlvaroDiDipSwitchPanel
    Inherits UserControl
    Implements ILocatable


#Region "Members"
    Private AlvaroDIDev As AlvaroDiDevice
    Private TextBuilder As AlvaroDiTextInfoBuilder
    Private isLocked As Boolean = False
#End Region

    ''' <summary>
    ''' The property, GetLocation and SetLocation all read or write the control's own Location.
    ''' </summary>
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

#Region "Events"
    Public Sub SetLocked(locked As Boolean) Implements ILocatable.SetLocked
        isLocked = locked
    End Sub

    Public Function SetDevice(dev As IDevice) As Boolean Implements ILocatable.SetDevice
        If (IsNothing(dev)) Then
            AlvaroDIDev = ActualDeviceFactory.CreateAlvaroDiDevice()
        Else
            ' The device passed in must be an AlvaroDiDevice.
            AlvaroDIDev = dev
        End If

        TextBuilder = New AlvaroDiTextInfoBuilder(AlvaroDIDev)

        ' Checkboxes are loaded before the handlers are attached, so the initial load does not
        ' write back to the device.
        UpdateDisplay()
        UpdateTexts()
        ' Each SetDevice call adds another registration per checkbox, so calling it twice without
        ' DetachHandlers makes each toggle write twice.
        AddHandler Switch1CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        AddHandler Switch2CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        AddHandler Switch3CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        AddHandler Switch4CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        ' True is requested here, but SetCheckEnabled turns it into False when the panel is
        ' locked.
        SetCheckEnabled(True)

        Return True
    End Function

    Public Sub DetachHandlers()
        ' Disconnect events
        RemoveHandler Switch1CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        RemoveHandler Switch2CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        RemoveHandler Switch3CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
        RemoveHandler Switch4CheckBox.CheckedChanged, AddressOf CheckAD_CheckedChanged
    End Sub

#End Region

    Private Sub UpdateDisplay()
        Dim dis As AlvaroDiDipSwitch = AlvaroDIDev.GetDipSwitchValue

        Switch1CheckBox.Checked = dis.GetSwitch1
        Switch2CheckBox.Checked = dis.GetSwitch2
        Switch3CheckBox.Checked = dis.GetSwitch3
        Switch4CheckBox.Checked = dis.GetSwitch4

    End Sub

    Private Sub CheckAD_CheckedChanged(sender As Object, e As EventArgs)
        ' set
        Dim dis As New AlvaroDiDipSwitch
        dis.SetSwitch1(Switch1CheckBox.Checked)
        dis.SetSwitch2(Switch2CheckBox.Checked)
        dis.SetSwitch3(Switch3CheckBox.Checked)
        dis.SetSwitch4(Switch4CheckBox.Checked)
        AlvaroDIDev.SetDipSwitchValue(dis)

        ' Update GUI
        UpdateTexts()
    End Sub

    Private Sub UpdateTexts()

        ' The builder wraps the same device, so these texts reflect the value just written.
        ValueLabel1.Text = TextBuilder.GetAlarmModeText
        ValueLabel2.Text = TextBuilder.GetContactsText
        ValueLabel3.Text = TextBuilder.GetModeDetailText
        ValueLabel4.Text = TextBuilder.GetNoticeText
        ValueLabel5.Text = TextBuilder.GetWatchDogText

    End Sub

    Private Sub SetCheckEnabled(enable As Boolean)

        Dim isEnabled As Boolean = enable

        If isLocked Then
            isEnabled = False
        End If

        Switch1CheckBox.Enabled = isEnabled
        Switch2CheckBox.Enabled = isEnabled
        Switch3CheckBox.Enabled = isEnabled
        Switch4CheckBox.Enabled = isEnabled
    End Sub

    ''' <summary>
    ''' Returns Nothing until SetDevice has run.
    ''' </summary>
    Public Function GetDevice() As IDevice Implements ILocatable.GetDevice
        Return AlvaroDIDev
    End Function

End Class
