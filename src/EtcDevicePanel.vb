Public NotInheritable Class EtcDevicePanel
    Implements ILocatable

    Private _device As EtcDevice

    Private _isEnabled As Boolean = False
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub SetIsEnabled(ByVal enabled As Boolean)
        _isEnabled = enabled
    End Sub

    Private Sub SetLocked(ByVal isLocked As Boolean) Implements ILocatable.SetLocked
        SetIsEnabled(Not isLocked)
    End Sub

    Private Property LocatableLocation As System.Drawing.Point Implements ILocatable.Location
        Get
            Return Me.Location
        End Get
        Set(value As System.Drawing.Point)
            Me.Location = value
        End Set
    End Property

    ''' <summary>
    ''' 表示位置を取得するメソッド
    ''' </summary>
    ''' <returns>現在の表示位置</returns>
    ''' <remarks></remarks>
    Private Function GetLocation() As System.Drawing.Point Implements ILocatable.GetLocation
        Return Me.Location
    End Function

    ''' <summary>
    ''' 表示位置を設定するメソッド
    ''' </summary>
    ''' <param name="pt">表示位置</param>
    ''' <remarks></remarks>
    Private Sub SetLocation(ByVal pt As System.Drawing.Point) Implements ILocatable.SetLocation
        Me.Location = pt
    End Sub

    ''' <summary>
    ''' Nothing is replaced by the factory device. Any other IDevice must be an EtcDevice, or
    ''' DirectCast throws an uncaught InvalidCastException.
    ''' </summary>
    Public Function SetDevice(ByVal device As IDevice) As Boolean Implements ILocatable.SetDevice
        If IsNothing(device) Then
            _device = SigfoxModbusGW.ActualDeviceFactory.CreateEtcDevice()
        Else
            _device = DirectCast(device, EtcDevice)
        End If

        Return True
    End Function

    Public Function GetDevice() As IDevice Implements ILocatable.GetDevice
        Return _device

    End Function
End Class
