' Holds one Modbus connection target (id, name, IP address text, port) and checks its address.
' Instances come only from Create, which sets address and port, or from the copy constructor; id 1
' and port 502 are the defaults. TryValidate checks only the address, through ValidateAddress,
' which also keeps the parsed form in mParsedAddress.
Imports System.Text.RegularExpressions

''' <summary>
''' MODBUS 接続先
''' </summary>
Public NotInheritable Class ModbusEndpoint

    Private mModbusId As Integer = 1
    Private mName As String = StringResolver.GetString(-1407419584)
    Private mIPAddress As String
    Private mPortNo As UShort = 502
    ''' <summary>
    ''' Set only by a successful ValidateAddress and not copied by the copy constructor, so a copy
    ''' starts with it unset.
    ''' </summary>
    Private mParsedAddress As System.Net.IPAddress

    Private Sub New()

    End Sub

    Public Sub New(aSource As ModbusEndpoint)
        ' With Nothing as source the new instance keeps the field defaults.
        If IsNothing(aSource) Then
            Return

        End If

        mModbusId = aSource.ModbusId
        mName = aSource.Name
        mIPAddress = aSource.IPAddress
        mPortNo = aSource.PortNo

    End Sub

    Public Property ModbusId As Integer
        Get
            Return mModbusId
        End Get
        Set(value As Integer)
            mModbusId = value
        End Set
    End Property

    Public Property Name As String
        Get
            Return mName
        End Get
        Set(value As String)
            mName = value
        End Set
    End Property

    Public Property IPAddress As String
        Get
            Return mIPAddress
        End Get
        Set(value As String)
            mIPAddress = value
        End Set
    End Property

    Public Property PortNo As UShort
        Get
            Return mPortNo
        End Get
        Set(value As UShort)
            mPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' 設定値を検証する
    ''' </summary>
    ''' <param name="aErrorMessage"></param>
    ''' <returns></returns>
    Public Function TryValidate(ByRef aErrorMessage As String) As Boolean
        If Not ValidateAddress(mIPAddress, aErrorMessage) Then
            Return False

        Else
            Return True

        End If

    End Function

    ''' <summary>
    ''' IPアドレスを検証する
    ''' </summary>
    ''' <param name="aValue"></param>
    ''' <param name="aErrorMessage"></param>
    ''' <returns></returns>
    Public Function ValidateAddress(aValue As Object, ByRef aErrorMessage As String) As Boolean
        Dim lRegex As Regex
        ' aValue is an Object, and Nothing compares equal to an empty string here, so Nothing and
        ' "" both get the empty-value message.
        If aValue = String.Empty Then
            aErrorMessage = StringResolver.GetString(-1407419566)
            Return False

        End If

        lRegex = New Regex(StringResolver.GetString(-1407419719))
        ' Two checks in turn, each with its own message: the text must match the resolved pattern,
        ' then IPAddress.TryParse must accept it.
        If Not lRegex.IsMatch(CStr(aValue)) Then
            aErrorMessage = String.Format(StringResolver.GetString(-1407419755), aValue)
            Return False

        End If

        If Not System.Net.IPAddress.TryParse(CStr(aValue), mParsedAddress) Then
            aErrorMessage = String.Format(StringResolver.GetString(-1407419704), aValue)
            Return False

        End If

        Return True
    End Function

    Public Shared Function Create(aIPAddress As String, aPortNo As UShort) As ModbusEndpoint
        Dim lEndpoint As New ModbusEndpoint()
        lEndpoint.IPAddress = aIPAddress
        lEndpoint.PortNo = aPortNo

        Return lEndpoint
    End Function

End Class
