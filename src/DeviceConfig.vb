''' <summary>
''' Keeps an editable configuration of device groups and Modbus endpoints. DeviceConfig owns an
''' ordered list of DeviceGroup objects, and each group owns its name, login, password, update
''' interval in seconds and an ordered list of DeviceRecord entries. Copy constructors build fresh
''' lists by passing each element through its own copy constructor, so list edits on a copy leave
''' the source lists unchanged. Index-based remove, duplicate and move methods report an
''' out-of-range index by returning False instead of throwing. Validation hands field checks to
''' DocumentManager and scans every mapping for repeated values.
''' </summary>
Public NotInheritable Class DeviceGroup


    Public Sub New()
        _DeviceList = New List(Of DeviceRecord)
    End Sub

    Public Sub New(ByVal sg As DeviceGroup)
        ' Passing Nothing returns before any field is set, and the parameterless constructor that
        ' creates the list does not run. The strings keep their empty defaults, the interval stays
        ' 10 and DeviceList stays Nothing.
        If IsNothing(sg) Then
            Return
        End If

        _Name = sg.Name
        _Login = sg.Login
        _Password = sg.Password
        _UpdateIntervalSec = sg.UpdateIntervalSec

        Dim dlsrc = New List(Of DeviceRecord)
        For Each dev In sg.DeviceList
            dlsrc.Add(New DeviceRecord(dev))
        Next

        _DeviceList = dlsrc

    End Sub

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set
            _Name = Value
        End Set
    End Property

    Public Property Login As String
        Get
            Return _Login
        End Get
        Set
            _Login = Value
        End Set
    End Property

    Public Property Password As String
        Get
            Return _Password
        End Get
        Set
            _Password = Value
        End Set
    End Property

    Public Property UpdateIntervalSec As UShort
        Get
            Return _UpdateIntervalSec
        End Get
        Set
            _UpdateIntervalSec = Value
        End Set
    End Property

    Public Property DeviceList As List(Of DeviceRecord)
        Get
            Return _DeviceList
        End Get
        Set
            _DeviceList = Value
        End Set
    End Property

    Public Sub AddDevice()
        _DeviceList.Add(New DeviceRecord())
    End Sub

    Public Sub AddDevice(ByVal cd As DeviceSelection)
        _DeviceList.Add(DeviceRecord.Create(cd))
    End Sub

    Public Function RemoveDevice(ByVal index As Integer) As Boolean
        ' Valid indexes run from 0 to Count - 1; any other index, including any index on an empty
        ' list, returns False.
        If _DeviceList.Count <= index OrElse index < 0 Then
            Return False
        End If

        _DeviceList.RemoveAt(index)
        Return True
    End Function

    ''' <summary>
    ''' Appends a copy of the device at index to the end of the list, not next to the source, under
    ''' a device id not yet used in this group.
    ''' </summary>
    Public Function DuplicateDevice(ByVal index As Integer) As Boolean
        If _DeviceList.Count <= index OrElse index < 0 Then
            Return False
        End If

        Dim pname As String, newname As String
        pname = _DeviceList(index).DeviceId + StringResolver.GetString(-1407430737)
        newname = String.Empty

        ' Search unique name.
        Dim cnt As Integer = 2
        ' The first candidate is the source id plus a fixed suffix. Each collision builds the next
        ' candidate as that same prefix plus a fragment carrying a counter, which starts at 2 and
        ' rises by one, so the loop ends at the first unused id.
        While (True)
            newname = pname + newname
            Dim fd As DeviceRecord = _DeviceList.Find(Function(e) e.DeviceId = newname)

            If IsNothing(fd) Then
                Exit While
            Else
                newname = StringResolver.GetString(-1407430724) + cnt.ToString + StringResolver.GetString(-1407430732)
                cnt += 1
            End If

        End While

        Dim clonedev As New DeviceRecord(_DeviceList(index))
        clonedev.DeviceId = newname
        _DeviceList.Add(clonedev)

        Return True

    End Function

    Public Function MoveDeviceUp(ByVal nth As Integer) As Boolean

        ' Index 0 cannot move up, so valid values are 1 to Count - 1; with three devices, nth = 2
        ' removes the last entry and reinserts it at position 1.
        If _DeviceList.Count <= nth OrElse nth <= 0 Then
            Return False
        End If

        Dim cd As DeviceRecord = _DeviceList(nth)
        _DeviceList.RemoveAt(nth)
        _DeviceList.Insert(nth - 1, cd)
        Return True
    End Function

    Public Function MoveDeviceDown(ByVal nth As Integer) As Boolean

        ' The last index cannot move down, so valid values are 0 to Count - 2; with three devices,
        ' nth = 0 moves the first entry to position 1.
        If _DeviceList.Count - 1 <= nth OrElse nth < 0 Then
            Return False
        End If

        Dim cd As DeviceRecord = _DeviceList(nth)
        _DeviceList.RemoveAt(nth)
        _DeviceList.Insert(nth + 1, cd)
        Return True
    End Function

    Public Function GetDeviceCount() As Integer
        Return _DeviceList.Count
    End Function

    Private _Name As String = String.Empty
    Private _Login As String = String.Empty
    Private _Password As String = String.Empty
    ''' <summary>
    ''' A new group starts with an update interval of 10 seconds; the UShort type limits it to 0
    ''' through 65535.
    ''' </summary>
    Private _UpdateIntervalSec As UShort = 10
    Private _DeviceList As List(Of DeviceRecord)

End Class


Public NotInheritable Class DeviceConfig
    Public Sub New()
        _GroupList = New List(Of DeviceGroup)
        _ModbusList = New List(Of ModbusEndpoint)
    End Sub

    Public Sub New(ByVal st As DeviceConfig)
        ' As with DeviceGroup, passing Nothing leaves both lists as Nothing.
        If IsNothing(st) Then
            Return
        End If

        Dim gl = New List(Of DeviceGroup)
        For Each sgo In st.GroupList
            gl.Add(New DeviceGroup(sgo))
        Next
        _GroupList = gl

        Dim ml = New List(Of ModbusEndpoint)
        For Each endpoint In st.ModbusList
            ml.Add(New ModbusEndpoint(endpoint))
        Next
        _ModbusList = ml

    End Sub

    Public Property GroupList As List(Of DeviceGroup)
        Get
            Return _GroupList
        End Get
        Set
            _GroupList = Value
        End Set
    End Property

    Public Property ModbusList As List(Of ModbusEndpoint)
        Get
            Return _ModbusList
        End Get
        Set
            _ModbusList = Value
        End Set
    End Property

    Public Sub AddGroup()
        _GroupList.Add(New DeviceGroup)
    End Sub

    Public Sub AddGroup(ByVal group As DeviceGroup)
        _GroupList.Add(group)
    End Sub

    Public Function CreateGroup() As DeviceGroup
        Return New DeviceGroup
    End Function

    Public Function RemoveGroup(ByVal index As Integer) As Boolean
        If _GroupList.Count <= index OrElse index < 0 Then
            Return False
        End If

        _GroupList.RemoveAt(index)
        Return True
    End Function

    ' Increase priority of Group
    ' UP Group and its devide to upper position.
    Public Function MoveGroupUp(ByVal nth As Integer) As Boolean

        ' Same bounds as MoveDeviceUp; the group moves together with its whole device list.
        If _GroupList.Count <= nth OrElse nth <= 0 Then
            Return False
        End If

        Dim sg As DeviceGroup = _GroupList(nth)
        _GroupList.RemoveAt(nth)
        _GroupList.Insert(nth - 1, sg)
        Return True
    End Function

    Public Function MoveGroupDown(ByVal nth As Integer) As Boolean

        If _GroupList.Count - 1 <= nth OrElse nth < 0 Then
            Return False
        End If

        Dim sg As DeviceGroup = _GroupList(nth)
        _GroupList.RemoveAt(nth)
        _GroupList.Insert(nth + 1, sg)
        Return True
    End Function

    Public Function ValidateGroups(ByRef errstr As String) As Boolean
        If DocumentManager.ValidateFields(errstr, _GroupList) = False Then
            Return False
        End If

        Return True
    End Function

    Public Function ValidateModbusList(ByRef errstr As String) As Boolean
        If DocumentManager.ValidateEntries(errstr, _ModbusList) = False Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Collects every basic-info property value and every conversion address from all devices in
    ''' all groups into one table. It stops at the first value already seen anywhere in that table,
    ''' across groups, across devices and between the two kinds. In that case it sets errstr to a
    ''' resolved prefix plus the value and returns True; with no repeat it returns False and leaves
    ''' errstr untouched.
    ''' </summary>
    Public Function ValidateMappings(ByRef errstr As String) As Boolean
        Dim rows As New List(Of String())
        Dim groupCol As Integer = 0
        Dim deviceCol As Integer = 1
        Dim valueCol As Integer = 2

        For Each grp In _GroupList
            For Each dev In grp.DeviceList
                ' Reflection reads every public property of the mapping's runtime type, and CStr
                ' turns each value into text. A property value of 100 and a conversion address of
                ' 100 therefore count as the same value.
                For Each prop In dev.BasicInfoMapping.GetType().GetProperties()
                    Dim infoRow As String() = New String(2) {}
                    infoRow(groupCol) = grp.Name
                    infoRow(deviceCol) = dev.DeviceId
                    infoRow(valueCol) = CStr(prop.GetValue(dev.BasicInfoMapping))

                    ' Only the value column is compared, so the group and device names stored in
                    ' each row play no part in the match.
                    Dim foundInfo As String() = rows.Find(Function(r) r(valueCol) = infoRow(valueCol))
                    If Not IsNothing(foundInfo) Then
                        errstr = StringResolver.GetString(-1407429674) + infoRow(valueCol)
                        Return True
                    End If

                    rows.Add(infoRow)
                Next

                For Each cnv In dev.MessageValueMapping.CnvParamList
                    Dim cnvRow As String() = New String(2) {}
                    cnvRow(groupCol) = grp.Name
                    cnvRow(deviceCol) = dev.DeviceId
                    cnvRow(valueCol) = CStr(cnv.Address)

                    Dim foundCnv As String() = rows.Find(Function(r) r(valueCol) = cnvRow(valueCol))
                    If Not IsNothing(foundCnv) Then
                        errstr = StringResolver.GetString(-1407429674) + cnvRow(valueCol)
                        Return True
                    End If

                    rows.Add(cnvRow)
                Next
            Next
        Next

        Return False
    End Function

    Public Sub SetModbusList(ByVal mbs As ModbusEndpoint)
        ' The list is cleared first, so it ends with at most one endpoint, or with none when mbs
        ' is Nothing.
        _ModbusList.Clear()
        If IsNothing(mbs) Then
            Return
        End If

        _ModbusList.Add(mbs)
    End Sub

    ''' <summary>
    ''' Sums GetDeviceCount over all groups; an empty group list gives 0.
    ''' </summary>
    Public Function GetTotalDeviceCount() As Integer
        Dim dcnt As Integer = 0
        For Each sgo In _GroupList
            dcnt += sgo.GetDeviceCount
        Next

        Return dcnt
    End Function

    Public Function GetGroupCount() As Integer
        Return _GroupList.Count
    End Function

    Private _GroupList As List(Of DeviceGroup)
    Private _ModbusList As List(Of ModbusEndpoint)

End Class
