'デバイスの設定を保持するためのクラス
Public NotInheritable Class DeviceRecord

#Region "Class Constructors"
    'デフォルトコンストラクタ
    Public Sub New()
        ' The default constructor creates both mappings, so GetLowestAddress can run at once; the
        ' actual device stays Nothing until it is set.
        m_basicInfoMapping = New BasicInfoMapping()
        m_messageValueMapping = New MessageValueMapping()
    End Sub
    Public Sub New(src As DeviceRecord)
        ' On a Nothing source this returns at once, so id and description stay empty and both
        ' mapping fields stay Nothing, because this overload does not create them.
        If IsNothing(src) Then Return

        m_deviceId = src.DeviceId
        m_description = src.Description
        m_valueValidSec = src.ValueValidSec
        ' New mapping objects are built from the source's instead of sharing the same instances;
        ' the list number is not carried over and starts at 0.
        m_basicInfoMapping = New BasicInfoMapping(src.BasicInfoMapping)
        m_messageValueMapping = New MessageValueMapping(src.MessageValueMapping)

        ' The device is cloned through IDevice.Clone, so the copy gets its own device object; a
        ' source without a device gives a copy without one.
        Dim srcDev As IDevice = src.GetActualDevice()
        If IsNothing(srcDev) Then
            m_actualDevice = Nothing 'newしない
        Else
            m_actualDevice = srcDev.Clone()
        End If
    End Sub
#End Region

#Region "Properties"
    'スレーブデバイスのID
    Public Property DeviceId As String
        Get
            Return m_deviceId
        End Get
        Set(value As String)
            m_deviceId = value
        End Set
    End Property
    'デバイス名
    Public Property Description As String
        Get
            Return m_description
        End Get
        Set(value As String)
            m_description = value
        End Set
    End Property
    '最後にデバイスから正常受信してからValueの有効期間。秒単位
    Public Property ValueValidSec As UInt16
        Get
            Return m_valueValidSec
        End Get
        Set(value As UInt16)
            m_valueValidSec = value
        End Set
    End Property

    'モニター設定
    Public Property BasicInfoMapping As BasicInfoMapping
        Get
            Return m_basicInfoMapping
        End Get
        Set(value As BasicInfoMapping)
            m_basicInfoMapping = value
        End Set
    End Property
    Public Property MessageValueMapping As MessageValueMapping
        Get
            Return m_messageValueMapping
        End Get
        Set(value As MessageValueMapping)
            m_messageValueMapping = value
        End Set
    End Property
    '機器設定ファイルの実体
    Public Property ActualDeviceInfo As Object
        Get
            Return m_actualDevice
        End Get
        Set(value As Object)
            ' The setter does not store the value as given: it stores what
            ' ActualDeviceFactory.CreateByObject returns for it, while the getter hands back the
            ' stored IDevice typed as Object.
            m_actualDevice = ActualDeviceFactory.CreateByObject(value)
        End Set
    End Property
    ''' <summary>
    ''' GetActualDevice and SetActualDevice read and write the field directly, without going through
    ''' the factory.
    ''' </summary>
    Public Function GetActualDevice() As IDevice
        Return m_actualDevice
    End Function
    Public Sub SetActualDevice(device As IDevice)
        m_actualDevice = device
    End Sub

    'レジスターアドレスの小さい方の値
    Public Function GetLowestAddress() As Integer
        Dim returnValue As Integer

        ' Each side reports -1 when it has no address. For example A=-1, B=20 gives 20, A=10, B=20
        ' gives 10, and both -1 gives -1. On equal values B is taken, which is the same number.
        Dim daMinA As Integer = m_basicInfoMapping.GetEnableMinAddress()
        Dim daMinB As Integer = m_messageValueMapping.GetMinAddress()
        If daMinA = -1 Then
            'アドレスがBasic側で未設定なら、B側を採用
            returnValue = daMinB
        ElseIf daMinB = -1 Then
            'アドレスがValue側で未設定なら、A側を採用
            returnValue = daMinA
        Else
            If daMinA < daMinB Then
                returnValue = daMinA
            Else
                returnValue = daMinB
            End If
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' The list number is set from outside, and the copy constructor does not carry it over.
    ''' </summary>
    Public Sub SetListNumber(count As Integer)
        Me.m_listNumber = count
    End Sub
    Public Function GetListNumber() As Integer
        Return Me.m_listNumber
    End Function
#End Region

#Region "Common Implementation"
    'パラメータをコピーする
    Public Sub Initialize(request As DeviceSelection)
        m_deviceId = request.GetName()
        ' This stores the device object that the request returns, with no Clone call as in the
        ' copy constructor.
        m_actualDevice = request.GetDevice()

        ' Order matters here: the basic mapping is built from the start address first, and its
        ' enabled maximum address then becomes the input for the message mapping.
        m_basicInfoMapping = request.GetDevice().CreateBaseInfoMapping(request.GetStartAddress())
        m_messageValueMapping = request.GetDevice().CreateMessageValueMapping(m_basicInfoMapping.GetEnableMaxAddress())
    End Sub

    'パラメータをコピーして生成する
    Public Shared Function Create(request As DeviceSelection) As DeviceRecord
        ' The mappings made by the default constructor are replaced at once by Initialize.
        Dim result As New DeviceRecord
        result.Initialize(request)
        Return result
    End Function

    Public Function GetActualDeviceClassName() As String
        ' With no device this gives an empty string instead of a class name.
        If IsNothing(m_actualDevice) Then
            Return String.Empty
        Else
            Return m_actualDevice.GetClassName()
        End If
    End Function
#End Region

#Region "Private fields"
    Private m_deviceId As String = String.Empty
    Private m_description As String = String.Empty
    Private m_valueValidSec As UInt16 = 0
    Private m_basicInfoMapping As BasicInfoMapping
    Private m_messageValueMapping As MessageValueMapping
    '機器設定ファイルの実体
    Private m_actualDevice As IDevice
    Private m_listNumber As Integer = 0
#End Region

End Class
