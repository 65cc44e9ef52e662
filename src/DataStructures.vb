Option Explicit On
Option Strict Off

''' <summary>
''' Address/value entry list
''' </summary>
Public NotInheritable Class EntryList
    ''' <summary>
    ''' Entry list
    ''' </summary>
    Private _entries As New List(Of AddressedValue)

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Add entry
    ''' </summary>
    ''' <param name="address">address</param>
    ''' <param name="value">value</param>
    ''' <remarks></remarks>
    Public Sub AddEntry(ByVal address As Integer, ByVal value As Integer)
        ' Addresses are not checked for duplicates, so the same address can appear more than once.
        Dim entry As New AddressedValue(address, value)
        _entries.Add(entry)
    End Sub

    ''' <summary>
    ''' Get entry list object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetEntries() As List(Of AddressedValue)
        ' The internal list is returned, not a copy, so anything a caller adds or removes changes
        ' this EntryList.
        Return _entries
    End Function
End Class

''' <summary>
''' Received message mapping
''' </summary>
Public NotInheritable Class MessageMapper
    ''' <summary>
    ''' Current status
    ''' </summary>
    Private _status As ConnectionStatus = ConnectionStatus.Unknow

    ''' <summary>
    ''' Record map(Key = property name)
    ''' </summary>
    Private _records As New Dictionary(Of String, SendRecord)

    ''' <summary>
    ''' This stays Nothing until MapMessage runs. The getters below return fallback values until
    ''' then.
    ''' </summary>
    Private _packet As ReceivedPacket

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Update mapping from basic information
    ''' </summary>
    ''' <param name="mapping">Basic information mapping</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MapBasicInfo(ByVal mapping As SigfoxModbusGW.BasicInfoMapping) As Boolean
        Try
            Dim properties() As Reflection.PropertyInfo
            Dim prop As Reflection.PropertyInfo
            Dim i As Integer

            ' Every public property of BasicInfoMapping becomes a record keyed by its name. The
            ' property's integer value is stored as the record's address, which CollectEntries
            ' writes the value to.
            '前回のデータを削除
            _records.Clear()

            ' The old records are already cleared at this point. If a CType conversion fails
            ' partway through, the map is left partial and the method returns False.
            properties = GetType(SigfoxModbusGW.BasicInfoMapping).GetProperties()
            For i = 0 To properties.Length - 1
                prop = properties(i)
                Dim record As New SendRecord
                record.SetLabel(prop.Name)
                record.SetAddress(CType(prop.GetValue(mapping), Integer))

                _records.Add(prop.Name, record)
            Next
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' MapBasicInfo must run first, or the key lookups throw and this returns False. _packet is
    ''' assigned before any lookup, so the summary getters still see the new packet even when this
    ''' fails. Records set before a failure keep their new values.
    ''' </summary>
    Public Function MapMessage(ByVal packet As ReceivedPacket) As Boolean
        Try
            _packet = packet

            _records(StringResolver.GetString(-1407428097)).SetRawValue(_packet.seqNumber)

            _records(StringResolver.GetString(-1407428109)).SetRawValue(_packet.ReceiveDateTime.Year)
            _records(StringResolver.GetString(-1407428159)).SetRawValue(_packet.ReceiveDateTime.Month)
            _records(StringResolver.GetString(-1407428306)).SetRawValue(_packet.ReceiveDateTime.Day)
            _records(StringResolver.GetString(-1407428291)).SetRawValue(_packet.ReceiveDateTime.Hour)
            _records(StringResolver.GetString(-1407428341)).SetRawValue(_packet.ReceiveDateTime.Minute)
            _records(StringResolver.GetString(-1407428326)).SetRawValue(_packet.ReceiveDateTime.Second)
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Update status
    ''' </summary>
    ''' <param name="status"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetStatus(ByVal status As ConnectionStatus) As Boolean
        ' _status changes even when the record update fails and this returns False.
        _status = status

        Try
            _records(StringResolver.GetString(-1407428247)).SetRawValue(CInt(status))
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Get current status
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStatus() As ConnectionStatus
        Return _status
    End Function

    ''' <summary>
    ''' Collect entries
    ''' </summary>
    ''' <param name="entries"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CollectEntries(ByRef entries As EntryList) As Boolean
        ' If an error stops the loop, entries already added stay in the list.
        Try
            For Each record As SendRecord In _records.Values
                ' An address or raw value of -1 means "not set", so that record is skipped. A
                ' real value of -1 is never sent.
                If record.GetAddress() = -1 OrElse record.GetRawValue() = -1 Then
                Else
                    entries.AddEntry(record.GetAddress(), record.GetRawValue())
                End If
            Next
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' To string
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuildSummary() As String
        Dim outStr As String = String.Empty

        outStr += String.Format("Seq No: {0}" + ControlChars.NewLine, Me.GetSequenceNumber())
        outStr += String.Format("Received at: {0}" + ControlChars.NewLine, Me.GetReceiveTimeText())
        outStr += String.Format("Received LQI: {0}" + ControlChars.NewLine, Me.GetLinkQuality())

        ' The Cycle line is added only when the route count is above 0. The count is also 0 when
        ' no packet has arrived.
        Dim cycle As Integer = Me.GetRepeatCount()
        If cycle > 0 Then
            outStr += String.Format("Cycle: {0}" + ControlChars.NewLine, cycle)
        End If

        Return outStr

    End Function

    Public Function GetSequenceNumber() As Integer
        ' Returns -1 before MapBasicInfo has created this record.
        If _records.ContainsKey(StringResolver.GetString(-1407428097)) = False Then
            Return -1
        End If
        Dim record As SendRecord = _records(StringResolver.GetString(-1407428097))
        Return record.GetRawValue()
    End Function

    Public Function GetReceiveTimeText() As String
        If IsNothing(_packet) Then
            Return String.Empty
        End If

        Try
            ' In .NET custom formats, "/" is the current culture's date separator, not always a
            ' literal slash.
            Return _packet.ReceiveDateTime.ToString("yyyy/MM/dd HH:mm:ss")
        Catch
            Return String.Empty
        End Try
    End Function

    Public Function GetLinkQuality() As Integer
        If IsNothing(_packet) Then
            Return 0
        End If

        Return _packet.lqi
    End Function

    Public Function GetRepeatCount() As Integer
        If IsNothing(_packet) Then
            Return 0
        End If

        Return _packet.GetRouteCount()
    End Function
End Class
