''' <summary>
''' An IDevice implementation that holds only a maker and a model value, which start as
''' DeviceMaker.NameType.Etc and ValueKinds.ValueKind.NonNumber. Clone copies both into a new
''' instance. CreateTextInfo fills only the first text part, with the maker's name. The two factory
''' methods build mappings without any device-specific layout. GetClassName gives the runtime type
''' name, which DeviceRecord.GetActualDeviceClassName reports for a stored device.
''' </summary>
Public NotInheritable Class EtcDevice
    Implements IDevice

#Region "Class Constructors"
    Public Sub New()
        ' なにもしない
    End Sub
#End Region

#Region "ICloneable"
    Public Function Clone() As IDevice Implements IDevice.Clone
        Dim myClone As New EtcDevice
        With myClone
            .Maker = m_maker
            ' GetModelNumber returns the model as [Enum], and it is converted back to ValueKind
            ' when assigned to the clone.
            .ModelNumber = GetModelNumber()
        End With
        Return myClone
    End Function
#End Region

#Region "Properties"
    Public Property Maker As DeviceMaker.NameType Implements IDevice.Maker
        Get
            Return m_maker
        End Get
        Set(value As DeviceMaker.NameType)
            m_maker = value
        End Set
    End Property

    Public Property ModelNumber As ValueKinds.ValueKind
        Get
            Return m_modelNumber
        End Get
        Set(value As ValueKinds.ValueKind)
            m_modelNumber = value
        End Set
    End Property

    Public Function GetModelNumber() As [Enum] Implements IDevice.GetModelNumber
        Return m_modelNumber
    End Function

    Public Function CreateTextInfo() As DeviceTextInfo Implements IDevice.CreateTextInfo
        Dim ti As New DeviceTextInfo
        Dim mdMaker As DeviceMaker = DeviceMaker.CreateDeviceMakerByMakerType(m_maker)
        ' CreateDeviceMakerByMakerType may give Nothing; part one is then empty, and parts two to
        ' four are empty in every case.
        If IsNothing(mdMaker) Then
            ti.SetPartOne(String.Empty)
        Else
            ti.SetPartOne(mdMaker.Name)
        End If
        ti.SetPartTwo(String.Empty)
        ti.SetPartThree(String.Empty)
        ti.SetPartFour(String.Empty)
        Return ti
    End Function

    Public Function GetIdString() As String Implements IDevice.GetIdString
        ' The format text comes from the resolver and is filled with the maker's enum name and the
        ' model value.
        Return String.Format(StringResolver.GetString(-1407429474), m_maker.ToString, m_modelNumber)
    End Function
#End Region

#Region "Factories"
    Public Function CreateBaseInfoMapping(maxAddress As Integer) As BasicInfoMapping Implements IDevice.CreateBaseInfoMapping
        ' The argument goes straight to the BasicInfoMapping constructor; DeviceRecord.Initialize
        ' passes the start address here.
        Return New BasicInfoMapping(maxAddress)
    End Function

    Public Function CreateMessageValueMapping(maxAddress As Integer) As MessageValueMapping Implements IDevice.CreateMessageValueMapping
        ' Always returns a newly built default mapping, whatever address is passed.
        Return New MessageValueMapping
    End Function
#End Region

#Region "Common Implementation"
    Public Function GetClassName() As String Implements IDevice.GetClassName
        Return Me.GetType().ToString()
    End Function
#End Region

#Region "Private fields"
    Private m_maker As DeviceMaker.NameType = DeviceMaker.NameType.Etc
    Private m_modelNumber As ValueKinds.ValueKind = ValueKinds.ValueKind.NonNumber
#End Region

End Class
