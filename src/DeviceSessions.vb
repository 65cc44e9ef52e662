Public NotInheritable Class DeviceSessions
  Private Shared _isRunning As Boolean
  Private Shared _servers As Dictionary(Of String, ModbusTcpServer) = New Dictionary(Of String, ModbusTcpServer)()

  ''' <summary>
  ''' Creates and configures a Modbus server for each endpoint
  ''' </summary>
  ''' <returns>Operation result</returns>
  Public Shared Function Initialize(ByVal devices As List(Of ModbusEndpoint)) As Boolean
    Try
      ' The old servers are stopped and the map dropped even when devices is Nothing or empty;
      ' both cases leave no servers and still return True.
      [Stop]()
      _servers.Clear()

      If IsNothing(devices) Then Return True

      If devices.Count = 0 Then Return True

      Dim server As ModbusTcpServer
      For Each device As ModbusEndpoint In devices

        server = New ModbusTcpServer()
        server.Configure(device)
        ' Each server's log entries are forwarded to the shared LogService.
        server.AddLogHandler(Sub(ByRef entry As LogEntry) LogService.Write(entry))
        ' Servers are keyed by ModbusId as text. A duplicate id makes Add throw, so the method
        ' returns False and the servers added before it stay in the map.
        _servers.Add(CStr(device.ModbusId), server)

      Next

      ' Servers are configured but not started; Dispatch refuses until Start runs.
      _isRunning = False

    Catch
      Return False
    End Try

    Return True
  End Function

  ''' <summary>
  ''' Writes the entries to the registers of the Modbus server
  ''' </summary>
  ''' <param name="data"></param>
  ''' <returns>Operation result</returns>
  Public Shared Function Dispatch(ByVal data As EntryList) As Boolean
    If Not _isRunning Then Return False

    Try
      ' A missing key throws KeyNotFoundException, which is caught and reported as False.
      Dim server As ModbusTcpServer = _servers(StringResolver.GetString(-1407433055))

      server.WriteRegisters(data)
    Catch
      Return False
    End Try

    Return True
  End Function

  ''' <summary>
  ''' Starts all Modbus servers
  ''' </summary>
  ''' <returns>Operation result</returns>
  Public Shared Function Start() As Boolean
    ' Calling Start twice returns False. An exception from any server propagates, and _isRunning
    ' stays False.
    If _isRunning Then Return False

    For Each pair As KeyValuePair(Of String, ModbusTcpServer) In _servers
      pair.Value.Start()
    Next

    _isRunning = True

    Return True
  End Function

  ''' <summary>
  ''' Stops all Modbus servers
  ''' </summary>
  ''' <returns>Operation result</returns>
  Public Shared Function [Stop]() As Boolean
    If Not _isRunning Then Return False

    For Each pair As KeyValuePair(Of String, ModbusTcpServer) In _servers
      pair.Value.Stop()
    Next

    _isRunning = False

    Return True
  End Function

  ''' <summary>
  ''' Asks if the Modbus servers are running
  ''' </summary>
  ''' <returns></returns>
  Public Shared Function IsRunning() As Boolean
    Return _isRunning
  End Function
End Class
