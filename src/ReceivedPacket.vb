''' <summary>
''' 受信データ
''' </summary>
Public NotInheritable Class ReceivedPacket

    Private mTime As ULong
    Private mData As String
    Private mReceiveDateTime As DateTimeOffset
    Private mSeqNumber As Integer
    Private mLqi As Integer
    Private mRinfos As List(Of LocationInfo)

    Public Sub New()
        ' Sequence number and LQI start at -1 until set; rinfos starts as Nothing, which
        ' GetRouteCount reports as 0.
        mTime = 0
        mData = String.Empty
        mSeqNumber = -1
        mLqi = -1

    End Sub

    Public Property time As ULong
        Get
            Return mTime
        End Get
        Set(value As ULong)
            mTime = value
            ' time is read as Unix milliseconds and the receive time derived from it in local
            ' time; 1500 gives 1.5 seconds after the Unix epoch. Values above Long.MaxValue fail
            ' in CLng, and values outside the DateTimeOffset range throw.
            mReceiveDateTime = DateTimeOffset.FromUnixTimeMilliseconds(CLng(value)).ToLocalTime()
        End Set
    End Property

    Public Property data As String
        Get
            Return mData
        End Get
        Set(value As String)
            mData = value
        End Set
    End Property

    Public Property seqNumber As Integer
        Get
            Return mSeqNumber
        End Get
        Set(value As Integer)
            mSeqNumber = value
        End Set
    End Property

    Public Property lqi As Integer
        Get
            Return mLqi
        End Get
        Set(value As Integer)
            mLqi = value
        End Set
    End Property

    Public Property rinfos As List(Of LocationInfo)
        Get
            Return mRinfos
        End Get
        Set(value As List(Of LocationInfo))
            mRinfos = value
        End Set
    End Property

    ''' <summary>
    ''' 経路情報の件数を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetRouteCount() As Integer
        If IsNothing(mRinfos) Then
            Return 0

        End If

        Return mRinfos.Count
    End Function

    Public ReadOnly Property ReceiveDateTime As DateTimeOffset
        Get
            Return mReceiveDateTime
        End Get
    End Property

    ''' <summary>
    ''' 受信から指定秒数を経過している場合 True (0 の場合は常に False)
    ''' </summary>
    ''' <param name="aSeconds"></param>
    ''' <returns></returns>
    Public Function IsExpired(aSeconds As Integer) As Boolean
        Dim lLimit As DateTimeOffset
        ' Until time is set, mReceiveDateTime holds the default DateTimeOffset, so any positive
        ' aSeconds reports expired.
        If aSeconds = 0 Then
            Return False

        End If

        Dim lSpan As New TimeSpan(0, 0, aSeconds)
        lLimit = mReceiveDateTime + lSpan
        ' The test is strict: received at 10:00:00 with aSeconds 30 gives a limit of 10:00:30, so
        ' 10:00:30 is not expired and 10:00:31 is; a negative aSeconds puts the limit before
        ' reception.
        If Now > lLimit Then
            Return True

        Else
            Return False

        End If

    End Function

End Class
