''' <summary>
''' Holds register addresses for eight basic reception fields: a sequence number, the received date
''' and time parts, and a communication status. A value of -1 marks a field that has no address. The
''' start-address constructor lays the fields out consecutively, and the copy constructor duplicates
''' another mapping. GetEnableMaxAddress and GetEnableMinAddress report the range in use, and device
''' classes number their message values after that range.
''' </summary>
Public Class BasicInfoMapping
    Public Sub New()
    End Sub

    Public Sub New(conf As BasicInfoMapping)
        ' A Nothing source leaves every field at its -1 default instead of throwing.
        If IsNothing(conf) Then
            Return
        End If

        _seqNo = conf.SeqNo
        _receiveYear = conf.ReceiveYear
        _receiveMonth = conf.ReceiveMonth
        _receiveDay = conf.ReceiveDay
        _receiveHour = conf.ReceiveHour
        _receiveMin = conf.ReceiveMin
        _receiveSec = conf.ReceiveSec
        _commStatus = conf.CommStatus
    End Sub

    ''' <summary>
    ''' For example startAddress 100 gives SeqNo 100 through CommStatus 107, while -1 leaves all
    ''' eight unassigned.
    ''' </summary>
    Public Sub New(startAddress As Integer)
        If startAddress = -1 Then
            Return
        End If

        _seqNo = startAddress
        _receiveYear = startAddress + 1
        _receiveMonth = startAddress + 2
        _receiveDay = startAddress + 3
        _receiveHour = startAddress + 4
        _receiveMin = startAddress + 5
        _receiveSec = startAddress + 6
        _commStatus = startAddress + 7
    End Sub

    ''' <summary>
    ''' Highest assigned address, or -1 when none is set; after New(100) this is 107, after New() or
    ''' New(-1) it is -1.
    ''' </summary>
    Public Function GetEnableMaxAddress() As Integer
        Dim values = GetNeedConfigAddressList()
        If values.Count = 0 Then
            Return -1
        Else
            Return values.Max()
        End If
    End Function

    ''' <summary>
    ''' Lowest assigned address under the same -1 rule, so New(100) gives 100.
    ''' </summary>
    Public Function GetEnableMinAddress() As Integer
        Dim values = GetNeedConfigAddressList()
        If values.Count = 0 Then
            Return -1
        Else
            Return values.Min()
        End If
    End Function

    ''' <summary>
    ''' Collects only fields not equal to -1, so an unassigned field never becomes the minimum or
    ''' maximum.
    ''' </summary>
    Private Function GetNeedConfigAddressList() As List(Of Integer)
        Dim values As New List(Of Integer)

        If Not (-1).Equals(_seqNo) Then
            values.Add(_seqNo)
        End If
        If Not (-1).Equals(_receiveYear) Then
            values.Add(_receiveYear)
        End If
        If Not (-1).Equals(_receiveMonth) Then
            values.Add(_receiveMonth)
        End If
        If Not (-1).Equals(_receiveDay) Then
            values.Add(_receiveDay)
        End If
        If Not (-1).Equals(_receiveHour) Then
            values.Add(_receiveHour)
        End If
        If Not (-1).Equals(_receiveMin) Then
            values.Add(_receiveMin)
        End If
        If Not (-1).Equals(_receiveSec) Then
            values.Add(_receiveSec)
        End If
        If Not (-1).Equals(_commStatus) Then
            values.Add(_commStatus)
        End If

        Return values
    End Function

    ''' <summary>
    ''' Each field stays -1, meaning unassigned, until a constructor or setter gives it an address;
    ''' the setters accept any value, including -1 to clear one.
    ''' </summary>
    Private _seqNo As Integer = -1
    Public Property SeqNo() As Integer
        Get
            Return _seqNo
        End Get
        Set(value As Integer)
            _seqNo = value
        End Set
    End Property
    Private _receiveYear As Integer = -1
    Public Property ReceiveYear() As Integer
        Get
            Return _receiveYear
        End Get
        Set(value As Integer)
            _receiveYear = value
        End Set
    End Property
    Private _receiveMonth As Integer = -1
    Public Property ReceiveMonth() As Integer
        Get
            Return _receiveMonth
        End Get
        Set(value As Integer)
            _receiveMonth = value
        End Set
    End Property
    Private _receiveDay As Integer = -1
    Public Property ReceiveDay() As Integer
        Get
            Return _receiveDay
        End Get
        Set(value As Integer)
            _receiveDay = value
        End Set
    End Property
    Private _receiveHour As Integer = -1
    Public Property ReceiveHour() As Integer
        Get
            Return _receiveHour
        End Get
        Set(value As Integer)
            _receiveHour = value
        End Set
    End Property
    Private _receiveMin As Integer = -1
    Public Property ReceiveMin() As Integer
        Get
            Return _receiveMin
        End Get
        Set(value As Integer)
            _receiveMin = value
        End Set
    End Property
    Private _receiveSec As Integer = -1
    Public Property ReceiveSec() As Integer
        Get
            Return _receiveSec
        End Get
        Set(value As Integer)
            _receiveSec = value
        End Set
    End Property
    Private _commStatus As Integer = -1
    Public Property CommStatus() As Integer
        Get
            Return _commStatus
        End Get
        Set(value As Integer)
            _commStatus = value
        End Set
    End Property
End Class
