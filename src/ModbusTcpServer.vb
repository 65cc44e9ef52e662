' Runs a Modbus TCP slave on a configured address and port and copies parsed values into its data
' store. Callers first call Configure with an endpoint. Start then validates it, builds a fresh
' slave with a default data store and listens, and WriteRegisters updates coils, discrete inputs,
' input registers or holding registers. Stop disposes the slave. _isListen records whether a slave
' is listening and makes Start and Stop return True at once when there is nothing to do. Outcomes
' and errors are reported through LogNotify rather than thrown.
Imports Modbus.Device
Imports Modbus.Data
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public NotInheritable Class ModbusTcpServer
    Private _endPointInfo As ModbusEndpoint
    Private _modbusTcpSlave As ModbusTcpSlave
    Private _isListen As Boolean

    Public Event LogNotify As LogHandler

    Public Sub New()
    End Sub

    Public Sub AddLogHandler(ByVal handler As LogHandler)
        AddHandler LogNotify, handler
    End Sub

    Public Sub RemoveLogHandler(ByVal handler As LogHandler)
        RemoveHandler LogNotify, handler
    End Sub

    Public Function Configure(ByVal endpoint As ModbusEndpoint) As Boolean
        Try
            ' A listening slave is stopped first, so the flag below never hides a running one.
            Me.Stop()
            Me._endPointInfo = endpoint
            Me._isListen = False
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Function CreateModbusTcpSlave() As Boolean
        ' IPAddress.Parse throws FormatException on malformed text; Start catches it and logs the
        ' message.
        Dim epaddr As IPAddress = IPAddress.Parse(Me._endPointInfo.IPAddress)
        Dim listener As TcpListener = New TcpListener(epaddr, Me._endPointInfo.PortNo)
        ' A slave left from a failed listen is released before it is replaced.
        Me._modbusTcpSlave?.Dispose()
        Me._modbusTcpSlave = ModbusTcpSlave.CreateTcp(Me._endPointInfo.ModbusId, listener)
        ' Each new slave starts with an empty default data store, so values written before a
        ' restart are not carried over.
        Me._modbusTcpSlave.DataStore = DataStoreFactory.CreateDefaultDataStore()

        Return True
    End Function

    ''' <summary>
    ''' Start waits for this, so success is logged only after Listen has run, and an exception
    ''' from Listen reaches Start. Listen starts the listener and returns, so the pool thread is
    ''' released at once. _isListen turns True only if Listen returns without throwing.
    ''' </summary>
    Private Sub Run()
        Task.Run(
                Sub()
                    Me._modbusTcpSlave.Listen()
                    Me._isListen = True
                End Sub).Wait()
    End Sub

    Public Function Start() As Boolean
        ' Already listening counts as success and logs nothing.
        If (Me._isListen) Then Return True

        Dim msg As String = String.Empty
        ' TryValidate fills msg with the reason, which is logged with a resource suffix.
        If (Me._endPointInfo.TryValidate(msg) = False) Then
            Me.RaiseLogNotify(LogLevel.WARNING, msg & StringResolver.GetString(-1407419843))
            Return False
        End If

        Try
            If (Me.CreateModbusTcpSlave() = False) Then Return False
            Me.Run()

            Me.RaiseLogNotify(LogLevel.INFO, String.Format("Sart Modbus Slave [{0}:{1}]", Me._endPointInfo.IPAddress, Me._endPointInfo.PortNo))
        Catch ex As Exception
            ' Task.Wait wraps failures from Listen in AggregateException, so GetBaseException is
            ' used to log the inner cause rather than the wrapper's text.
            Me.RaiseLogNotify(LogLevel.ERROR, ex.GetBaseException().Message)
            Return False
        End Try

        Return True
    End Function

    Public Function [Stop]() As Boolean
        ' Not listening counts as success, and any existing slave is left untouched.
        If (Me._isListen = False) Then Return True

        Try
            Me._modbusTcpSlave.Dispose()
            Me._isListen = False
        Catch
            Return False
        End Try

        Return True
    End Function

    Public Function WriteRegisters(ByVal updateData As EntryList) As Boolean

        Try
            Dim addrType As AddressType
            Dim addrNo As Integer
            For Each element In updateData.GetEntries()
                addrNo = -1
                If (AddressResolver.TryParseAddress(element.GetAddress(), addrType, addrNo) = False) Then
                    Continue For
                End If

                Select Case addrType
                    Case AddressType.CoilDiscretes
                        ' Any nonzero value is stored as True, so 2 and -1 both become True and
                        ' only 0 becomes False.
                        Me._modbusTcpSlave.DataStore.CoilDiscretes(addrNo) = element.GetValue() <> 0
                    Case AddressType.InputDiscretes
                        Me._modbusTcpSlave.DataStore.InputDiscretes(addrNo) = element.GetValue() <> 0
                    Case AddressType.InputRegisters
                        ' CUShort throws OverflowException outside 0 to 65535, for example for -1
                        ' or 70000. The catch then returns False and later entries are skipped,
                        ' while earlier writes stay.
                        Me._modbusTcpSlave.DataStore.InputRegisters(addrNo) = CUShort(element.GetValue())
                    Case AddressType.HoldingRegisters
                        Me._modbusTcpSlave.DataStore.HoldingRegisters(addrNo) = CUShort(element.GetValue())
                    Case Else
                        Continue For
                End Select
            Next
        Catch
            ' This also catches writes made before Start, when no slave exists yet.
            Return False
        End Try

        Return True
    End Function

    Private Sub RaiseLogNotify(ByVal level As LogLevel, ByVal msg As String)
        Dim logMessage As String = String.Format(StringResolver.GetString(-1407430413),
                                                 StringResolver.GetString(-1407419823),
                                                 msg)
        RaiseEvent LogNotify(New LogEntry(level, logMessage))
        Return
    End Sub

    Public Delegate Sub LogHandler(ByRef log As LogEntry)

End Class
