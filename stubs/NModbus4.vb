Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports Modbus.Data

' Stand-in for the members of NModbus4 (namespaces Modbus.Device and Modbus.Data) that
' ModbusTcpServer calls; NModbus4 is not served by NuGet. A small Modbus TCP slave on the
' TcpListener it is given, with a data store of coils, discrete inputs, input registers and holding
' registers, answering read requests (function codes 1 to 4) from its store.
'
' Addressing follows NModbus4: each data store collection is 1-based (index 0 is an unused
' placeholder), so a request for protocol address N reads index N + 1. AddressResolver's 40001
' gives index 1, which a Modbus client reads as register 40001 (protocol address 0).

Namespace Global.Modbus.Data

    ''' <summary>
    ''' One table of the data store. Index 0 is not a Modbus address and cannot be set.
    ''' </summary>
    Public NotInheritable Class ModbusDataCollection(Of T)
        ''' <summary>
        ''' This table is a fixed-size array, so it can neither grow nor shrink. In NModbus4 the
        ''' collection is a Collection(Of T) that also accepts Add, Insert and Remove.
        ''' </summary>
        Private ReadOnly _items As T()

        Friend Sub New(ByVal size As Integer)
            ' One more than the addresses held, for the placeholder at index 0.
            _items = New T(size) {}
        End Sub

        Default Public Property Item(ByVal index As Integer) As T
            Get
                Return _items(index)
            End Get
            Set(ByVal value As T)
                If index = 0 Then
                    Throw New ArgumentOutOfRangeException("index", "0 is not a valid address for a Modbus data collection.")
                End If
                _items(index) = value
            End Set
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return _items.Length
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This DataStore holds only the four tables. NModbus4's DataStore also has a SyncRoot and
    ''' raises DataStoreReadFrom and DataStoreWrittenTo events, and none of these exist here.
    ''' </summary>
    Public NotInheritable Class DataStore
        Private ReadOnly _coilDiscretes As ModbusDataCollection(Of Boolean)
        Private ReadOnly _inputDiscretes As ModbusDataCollection(Of Boolean)
        Private ReadOnly _inputRegisters As ModbusDataCollection(Of UShort)
        Private ReadOnly _holdingRegisters As ModbusDataCollection(Of UShort)

        Friend Sub New(ByVal coilCount As Integer, ByVal inputCount As Integer, ByVal inputRegisterCount As Integer, ByVal holdingRegisterCount As Integer)
            _coilDiscretes = New ModbusDataCollection(Of Boolean)(coilCount)
            _inputDiscretes = New ModbusDataCollection(Of Boolean)(inputCount)
            _inputRegisters = New ModbusDataCollection(Of UShort)(inputRegisterCount)
            _holdingRegisters = New ModbusDataCollection(Of UShort)(holdingRegisterCount)
        End Sub

        Public ReadOnly Property CoilDiscretes As ModbusDataCollection(Of Boolean)
            Get
                Return _coilDiscretes
            End Get
        End Property

        Public ReadOnly Property InputDiscretes As ModbusDataCollection(Of Boolean)
            Get
                Return _inputDiscretes
            End Get
        End Property

        Public ReadOnly Property InputRegisters As ModbusDataCollection(Of UShort)
            Get
                Return _inputRegisters
            End Get
        End Property

        Public ReadOnly Property HoldingRegisters As ModbusDataCollection(Of UShort)
            Get
                Return _holdingRegisters
            End Get
        End Property
    End Class

    Public NotInheritable Class DataStoreFactory
        Private Sub New()
        End Sub

        ''' <summary>
        ''' A store holding every Modbus address (65535 of each kind), all False or 0.
        ''' </summary>
        Public Shared Function CreateDefaultDataStore() As DataStore
            Return New DataStore(UShort.MaxValue, UShort.MaxValue, UShort.MaxValue, UShort.MaxValue)
        End Function
    End Class

End Namespace

Namespace Global.Modbus.Device

    ''' <summary>
    ''' Modbus TCP slave. Listen starts the listener and returns; connections are served on
    ''' background threads until Dispose.
    ''' </summary>
    Public NotInheritable Class ModbusTcpSlave
        Implements IDisposable

        Private Const MBAP_HEADER_LENGTH As Integer = 7
        Private Const MAX_PDU_LENGTH As Integer = 253
        Private Const MAX_READ_BITS As Integer = 2000
        Private Const MAX_READ_REGISTERS As Integer = 125

        Private Const ILLEGAL_FUNCTION As Byte = 1
        Private Const ILLEGAL_DATA_ADDRESS As Byte = 2
        Private Const ILLEGAL_DATA_VALUE As Byte = 3
        Private Const SLAVE_DEVICE_FAILURE As Byte = 4

        ''' <summary>
        ''' The unit id of Modbus TCP requests that reach no particular unit.
        ''' </summary>
        Private Const TCP_ANY_UNIT As Byte = 255

        Private ReadOnly _unitId As Byte
        Private ReadOnly _listener As TcpListener
        Private ReadOnly _clients As New List(Of TcpClient)
        Private _dataStore As DataStore
        Private _disposed As Boolean

        Private Sub New(ByVal unitId As Byte, ByVal listener As TcpListener)
            _unitId = unitId
            _listener = listener
        End Sub

        Public Shared Function CreateTcp(ByVal unitId As Byte, ByVal tcpListener As TcpListener) As ModbusTcpSlave
            If IsNothing(tcpListener) Then
                Throw New ArgumentNullException("tcpListener")
            End If
            Return New ModbusTcpSlave(unitId, tcpListener)
        End Function

        Public Property DataStore As DataStore
            Get
                Return _dataStore
            End Get
            Set(ByVal value As DataStore)
                _dataStore = value
            End Set
        End Property

        Public Sub Listen()
            _listener.Start()
            Dim acceptThread As New Thread(AddressOf AcceptLoop)
            acceptThread.IsBackground = True
            acceptThread.Start()
        End Sub

        Private Sub AcceptLoop()
            While Not _disposed
                Dim client As TcpClient
                Try
                    client = _listener.AcceptTcpClient()
                Catch ex As SocketException
                    Return
                Catch ex As ObjectDisposedException
                    Return
                Catch ex As InvalidOperationException
                    Return
                End Try

                SyncLock _clients
                    If _disposed Then
                        client.Close()
                        Return
                    End If
                    _clients.Add(client)
                End SyncLock

                Dim clientThread As New Thread(AddressOf ServeClient)
                clientThread.IsBackground = True
                clientThread.Start(client)
            End While
        End Sub

        Private Sub ServeClient(ByVal state As Object)
            Dim client As TcpClient = DirectCast(state, TcpClient)
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim header(MBAP_HEADER_LENGTH - 1) As Byte
                While Not _disposed
                    If Not ReadExactly(stream, header, MBAP_HEADER_LENGTH) Then
                        Exit While
                    End If

                    ' Length counts the unit id and the PDU.
                    Dim length As Integer = (CInt(header(4)) << 8) Or header(5)
                    Dim pduLength As Integer = length - 1
                    If pduLength < 1 OrElse pduLength > MAX_PDU_LENGTH Then
                        Exit While
                    End If

                    Dim pdu(pduLength - 1) As Byte
                    If Not ReadExactly(stream, pdu, pduLength) Then
                        Exit While
                    End If

                    ' Only Modbus (protocol id 0) requests for this unit are answered.
                    If header(2) <> 0 OrElse header(3) <> 0 Then
                        Continue While
                    End If
                    Dim unitId As Byte = header(6)
                    If unitId <> _unitId AndAlso unitId <> TCP_ANY_UNIT Then
                        Continue While
                    End If

                    Dim responsePdu As Byte() = ApplyRequest(pdu)

                    Dim frame(MBAP_HEADER_LENGTH + responsePdu.Length - 1) As Byte
                    frame(0) = header(0)
                    frame(1) = header(1)
                    frame(2) = 0
                    frame(3) = 0
                    frame(4) = CByte((responsePdu.Length + 1) >> 8)
                    frame(5) = CByte((responsePdu.Length + 1) And &HFF)
                    frame(6) = unitId
                    Array.Copy(responsePdu, 0, frame, MBAP_HEADER_LENGTH, responsePdu.Length)
                    stream.Write(frame, 0, frame.Length)
                End While
            Catch ex As IOException
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            Catch ex As InvalidOperationException
            Finally
                SyncLock _clients
                    _clients.Remove(client)
                End SyncLock
                client.Close()
            End Try
        End Sub

        Private Shared Function ReadExactly(ByVal stream As NetworkStream, ByVal buffer As Byte(), ByVal count As Integer) As Boolean
            Dim offset As Integer = 0
            While offset < count
                Dim read As Integer = stream.Read(buffer, offset, count - offset)
                If read <= 0 Then
                    Return False
                End If
                offset += read
            End While
            Return True
        End Function

        ''' <summary>
        ''' Answers one request PDU with a response PDU, or an exception response.
        ''' </summary>
        Private Function ApplyRequest(ByVal pdu As Byte()) As Byte()
            Dim functionCode As Byte = pdu(0)

            Select Case functionCode
                Case 1, 2, 3, 4
                ' Only the read codes 1 to 4 are answered in this stub. Every other code, writes
                ' included, gets ILLEGAL_FUNCTION. NModbus4's slave also serves writes such as
                ' codes 5, 6, 15 and 16.
                Case Else
                    Return ExceptionResponse(functionCode, ILLEGAL_FUNCTION)
            End Select

            If pdu.Length <> 5 Then
                Return ExceptionResponse(functionCode, ILLEGAL_DATA_VALUE)
            End If

            Dim startAddress As Integer = (CInt(pdu(1)) << 8) Or pdu(2)
            Dim quantity As Integer = (CInt(pdu(3)) << 8) Or pdu(4)
            Dim store As DataStore = _dataStore
            If IsNothing(store) Then
                Return ExceptionResponse(functionCode, SLAVE_DEVICE_FAILURE)
            End If

            Select Case functionCode
                Case 1, 2
                    If quantity < 1 OrElse quantity > MAX_READ_BITS Then
                        Return ExceptionResponse(functionCode, ILLEGAL_DATA_VALUE)
                    End If
                    Dim bits As ModbusDataCollection(Of Boolean) = If(functionCode = 1, store.CoilDiscretes, store.InputDiscretes)
                    ' Protocol address N is held at index N + 1.
                    If startAddress + 1 + quantity > bits.Count Then
                        Return ExceptionResponse(functionCode, ILLEGAL_DATA_ADDRESS)
                    End If
                    Dim byteCount As Integer = (quantity + 7) \ 8
                    Dim response(1 + byteCount) As Byte
                    response(0) = functionCode
                    response(1) = CByte(byteCount)
                    For i As Integer = 0 To quantity - 1
                        If bits(startAddress + 1 + i) Then
                            response(2 + (i \ 8)) = response(2 + (i \ 8)) Or CByte(1 << (i Mod 8))
                        End If
                    Next
                    Return response

                Case Else
                    If quantity < 1 OrElse quantity > MAX_READ_REGISTERS Then
                        Return ExceptionResponse(functionCode, ILLEGAL_DATA_VALUE)
                    End If
                    Dim registers As ModbusDataCollection(Of UShort) = If(functionCode = 3, store.HoldingRegisters, store.InputRegisters)
                    If startAddress + 1 + quantity > registers.Count Then
                        Return ExceptionResponse(functionCode, ILLEGAL_DATA_ADDRESS)
                    End If
                    Dim response(1 + quantity * 2) As Byte
                    response(0) = functionCode
                    response(1) = CByte(quantity * 2)
                    For i As Integer = 0 To quantity - 1
                        Dim value As UShort = registers(startAddress + 1 + i)
                        response(2 + i * 2) = CByte(value >> 8)
                        response(3 + i * 2) = CByte(value And &HFF)
                    Next
                    Return response
            End Select
        End Function

        Private Shared Function ExceptionResponse(ByVal functionCode As Byte, ByVal exceptionCode As Byte) As Byte()
            Return New Byte() {CByte(functionCode Or &H80), exceptionCode}
        End Function

        ''' <summary>
        ''' Stops the listener and closes every open connection.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dim open As TcpClient()
            SyncLock _clients
                If _disposed Then
                    Return
                End If
                _disposed = True
                open = _clients.ToArray()
                _clients.Clear()
            End SyncLock

            _listener.Stop()
            For Each client As TcpClient In open
                client.Close()
            Next
        End Sub

    End Class

End Namespace
