Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Threading.Tasks

''' <summary>
''' The collection jobs behind the points where the licence or a hidden string stops them. Only
''' 127.0.0.1 is ever contacted.
''' </summary>
Public Class CollectionTests

    ''' <summary>
    ''' Serves one HTTP response with the given status line and body on a free loopback port, and
    ''' returns its address.
    ''' </summary>
    Private Shared Function ServeOnce(statusLine As String, body As String) As String
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        Task.Run(Sub()
                     Using client As TcpClient = listener.AcceptTcpClient()
                         Dim stream As NetworkStream = client.GetStream()
                         Dim buffer(4095) As Byte
                         Dim request As String = String.Empty
                         While Not request.Contains(vbCrLf & vbCrLf)
                             Dim read As Integer = stream.Read(buffer, 0, buffer.Length)
                             If read <= 0 Then Exit While
                             request &= Encoding.ASCII.GetString(buffer, 0, read)
                         End While
                         Dim content As Byte() = Encoding.UTF8.GetBytes(body)
                         Dim head As Byte() = Encoding.ASCII.GetBytes(statusLine & vbCrLf & "Content-Type: application/json" & vbCrLf &
                                                                      "Content-Length: " & content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                         stream.Write(head, 0, head.Length)
                         stream.Write(content, 0, content.Length)
                     End Using
                     listener.Stop()
                 End Sub)
        Return "http://127.0.0.1:" & port & "/"
    End Function

    ''' <summary>
    ''' Sends one request through the process-wide send queue and waits for the exchange's
    ''' callback.
    ''' </summary>
    Private Shared Function SendThroughQueue(url As String) As HttpExchange
        Dim done As New ManualResetEventSlim(False)
        Dim exchange As New HttpExchange(New HttpRequestMessage(HttpMethod.Get, url), New ResultCallback(Sub(result) done.Set()))
        Dim queue As HttpSendQueue = HttpSendQueue.GetInstance()
        queue.StartSending()
        Try
            queue.Enqueue(exchange)
            Assert.True(done.Wait(15000))
        Finally
            queue.StopSending()
        End Try
        Return exchange
    End Function

    Private Shared Function CreateRecord(device As IDevice, slot As Integer) As DeviceRecord
        Dim request As New DeviceSelection()
        request.SetName("1A2B3C")
        request.SetDevice(device)
        request.SetStartAddress(slot)
        Return DeviceRecord.Create(request)
    End Function

    <Fact>
    Public Async Function HandlerTurnsALocalHttpResponseIntoEntries() As Task
        ' The AI device maps Status, Type, AdValue and Temp after the eight basic fields. Temp gets
        ' the conversion parameter that ValueParser reads as the first four hex digits.
        Dim record As DeviceRecord = CreateRecord(New AlvaroAiDevice(), 40001)
        Dim temp As MessageValueItem = record.MessageValueMapping.CnvParamList.Last()
        temp.CnvParam = StringResolver.GetString(-1407419197)
        Dim handler As New AlvaroAiMessageHandler(CType(record.ActualDeviceInfo, AlvaroAiDevice))
        Assert.True(handler.LoadMappings(record))

        Dim now As Long = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds()
        Dim exchange As HttpExchange = SendThroughQueue(ServeOnce("HTTP/1.1 200 OK",
            "{""data"":[{""time"":" & now & ",""data"":""00C8000000000000"",""seqNumber"":42,""lqi"":1},{""seqNumber"":41}]}"))

        Assert.True(Await handler.ValidateRequestAsync(exchange))
        Assert.Equal(42, exchange.GetPayload().GetFirstMessage().seqNumber)
        Dim entries As New EntryList()
        Assert.True(handler.ValidateRecord(entries))
        ' The basic fields are looked up by hidden record keys and stay unset; Temp carries 0x00C8.
        Dim entry As AddressedValue = Assert.Single(entries.GetEntries())
        Assert.Equal(temp.Address, entry.GetAddress())
        Assert.Equal(200, entry.GetValue())
    End Function

    <Fact>
    Public Async Function ExchangeOutcomesSortIntoStatuses() As Task
        Dim callbacks As Integer = 0
        Dim callback As New ResultCallback(Sub(result) callbacks += 1)
        Dim request As New HttpRequestMessage(HttpMethod.Get, "http://127.0.0.1/")

        Dim ok As New HttpExchange(request, callback)
        ok.Complete(New HttpResponseMessage(HttpStatusCode.OK))
        Assert.Equal(ConnectionStatus.OK, ok.GetResultStatus())

        Dim notFound As New HttpExchange(request, callback)
        notFound.Complete(New HttpResponseMessage(HttpStatusCode.NotFound))
        Assert.Equal(404, CInt(notFound.GetResultStatus()))

        Dim timedOut As New HttpExchange(request, callback)
        timedOut.Timeout()
        Assert.Equal(ConnectionStatus.SelfRequestTimeout, timedOut.GetResultStatus())
        Assert.Equal(3, callbacks)

        ' Nothing listens on a port just released, so the queue reports a network error.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Assert.Equal(ConnectionStatus.NetworkError, SendThroughQueue("http://127.0.0.1:" & port & "/").GetResultStatus())

        ' A 200 answer whose body is not JSON is a parse error for the handler.
        Dim handler As New TelvatoTempHumMessageHandler(New TelvatoTempHumDevice())
        Assert.True(handler.LoadMappings(CreateRecord(New TelvatoTempHumDevice(), 40001)))
        Assert.False(Await handler.ValidateRequestAsync(SendThroughQueue(ServeOnce("HTTP/1.1 200 OK", "<html>"))))
        Assert.Equal(LogLevel.WARNING, handler.BuildStatusMessage().LogLevel)
        Assert.Contains(ConnectionStatus.ParseError.ToString(), handler.BuildStatusMessage().GetMessage())
    End Function

    <Fact>
    Public Sub EntryCollectionSkipsUnsetAddressesAndValues()
        Dim params As New MessageValueMapping()
        params.AddParam(New MessageValueItem("Set", StringResolver.GetString(-1407419197), "1") With {.Address = 30001})
        params.AddParam(New MessageValueItem("NoAddress", StringResolver.GetString(-1407419197), "1") With {.Address = -1})
        params.AddParam(New MessageValueItem("NoCase", "xxxx", "1") With {.Address = 30002})
        Dim registry As New ParamRegistry()
        Assert.True(registry.LoadParams(params))
        Assert.True(registry.ApplyValues(New ReceivedPacket() With {.data = "0010"}))

        ' Basic fields with an address but no value add nothing either.
        Dim mapper As New MessageMapper()
        Assert.True(mapper.MapBasicInfo(New BasicInfoMapping(40001)))
        Dim entries As New EntryList()
        Assert.True(mapper.CollectEntries(entries))
        Assert.True(registry.WriteToMap(entries))
        Dim entry As AddressedValue = Assert.Single(entries.GetEntries())
        Assert.Equal(30001, entry.GetAddress())
        Assert.Equal(16, entry.GetValue())

        ' A value name used twice refuses the whole mapping.
        params.AddParam(New MessageValueItem("Set", "x", "1"))
        Assert.False(registry.LoadParams(params))
    End Sub

    <Fact>
    Public Sub AddressResolverReadsTypesAndRefusesOthers()
        Dim type As AddressType
        Dim number As Integer
        Dim check = Sub(address As Integer, expectedType As AddressType, expectedNumber As Integer)
                        Assert.True(AddressResolver.TryParseAddress(address, type, number))
                        Assert.Equal(expectedType, type)
                        Assert.Equal(expectedNumber, number)
                    End Sub
        check(40001, AddressType.HoldingRegisters, 1)
        check(30012, AddressType.InputRegisters, 12)
        check(10003, AddressType.InputDiscretes, 3)
        check(123, AddressType.CoilDiscretes, 123)
        check(400100, AddressType.HoldingRegisters, 100)

        ' A zero offset and an unknown type digit are refused.
        Assert.False(AddressResolver.TryParseAddress(40000, type, number))
        Assert.False(AddressResolver.TryParseAddress(20001, type, number))
        Assert.Equal(AddressType.Unknown, type)
    End Sub

    <Fact>
    Public Sub WrittenRegistersAreReadOverModbusTcp()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim server As New ModbusTcpServer()
        server.Configure(ModbusEndpoint.Create("127.0.0.1", CUShort(port)))
        ' Start refuses every address at the hidden IP pattern; the two steps it takes after that
        ' check run here.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(ModbusTcpServer).GetMethod("CreateModbusTcpSlave", flags).Invoke(server, Nothing)
        ' Run returns once Listen has run, so the server counts as listening at once.
        GetType(ModbusTcpServer).GetMethod("Run", flags).Invoke(server, Nothing)
        Assert.True(CBool(GetType(ModbusTcpServer).GetField("_isListen", flags).GetValue(server)))
        ' A second server on the same port fails to listen, and Run says so.
        Dim second As New ModbusTcpServer()
        second.Configure(ModbusEndpoint.Create("127.0.0.1", CUShort(port)))
        GetType(ModbusTcpServer).GetMethod("CreateModbusTcpSlave", flags).Invoke(second, Nothing)
        Assert.Throws(Of Reflection.TargetInvocationException)(Sub() GetType(ModbusTcpServer).GetMethod("Run", flags).Invoke(second, Nothing))
        Assert.False(CBool(GetType(ModbusTcpServer).GetField("_isListen", flags).GetValue(second)))

        Dim entries As New EntryList()
        entries.AddEntry(40001, 1234)
        entries.AddEntry(30002, 7)
        entries.AddEntry(20001, 9)
        Assert.True(server.WriteRegisters(entries))

        Try
            Using client As New TcpClient() With {.ReceiveTimeout = 5000}
                client.Connect(IPAddress.Loopback, port)
                Dim stream As NetworkStream = client.GetStream()
                ' Read holding registers (3) and input registers (4), two from protocol address 0.
                For Each fc As Byte In {3, 4}
                    Dim request As Byte() = {0, 1, 0, 0, 0, 6, 1, fc, 0, 0, 0, 2}
                    stream.Write(request, 0, request.Length)
                    Dim response(12) As Byte
                    Dim read As Integer = 0
                    While read < response.Length
                        read += stream.Read(response, read, response.Length - read)
                    End While
                    Assert.Equal(fc, response(7))
                    If fc = 3 Then
                        Assert.Equal({&H4, &HD2, 0, 0}, response.Skip(9).Select(Function(b) CInt(b)))
                    Else
                        Assert.Equal({0, 0, 0, 7}, response.Skip(9).Select(Function(b) CInt(b)))
                    End If
                Next
            End Using
        Finally
            Assert.True(server.Stop())
        End Try
    End Sub

    <Fact>
    Public Sub WithoutADongleTheLicenceRefusesDevices()
        Dim config As New DeviceConfig()
        config.AddGroup()
        config.GroupList(0).AddDevice()
        Dim message As String = String.Empty
        Assert.False(New ResetTimer().TryReadValue(config, message))
        Assert.NotEmpty(message)
        Assert.False(LicenseGuard.IsLicenseValid())
        Assert.True(New ResetTimer().IsIdle())
    End Sub

    <Fact>
    Public Sub ControllerStatesFollowDelayedStartStopAndFailedStart()
        Dim controller As New CollectionController()
        Dim states As New List(Of RunState)
        AddHandler controller.StateChanged, Sub(state) states.Add(state)

        ' A pending delayed start is cancelled by Stop.
        controller.StartWithDelay(60)
        Assert.Equal(RunState.WaitStartup, controller.GetState())
        controller.Stop()
        Assert.Equal(New RunState() {RunState.WaitStartup, RunState.Stop}, states.ToArray())

        ' A start that fails, here at the settings or the licence, leaves the wait state for Stop.
        states.Clear()
        controller.StartWithDelay(0)
        Assert.Equal(New RunState() {RunState.WaitStartup, RunState.Stop}, states.ToArray())
    End Sub

    <Fact>
    Public Sub TrialTimerFiresOnceUnlessStopped()
        Dim timer As New ResetTimer()
        Dim inner = CType(GetType(ResetTimer).GetField("m_timer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(timer), Timers.Timer)
        inner.Interval = 50
        Dim fired As Integer = 0
        AddHandler timer.Elapsed, Sub() Interlocked.Increment(fired)

        timer.StartTimer()
        Thread.Sleep(400)
        Assert.Equal(1, fired)

        timer.StartTimer()
        timer.StopTimer()
        Thread.Sleep(200)
        Assert.Equal(1, fired)
    End Sub

    ' Job: the metrics report hands LogService one INFO entry with the five channels.
    <Fact>
    Public Sub MetricsReportLogsTheFiveChannels()
        Dim service As New LogService()
        service.Initialize("30")
        service.SetLogDirectory(IO.Path.Combine(Application.StartupPath, "Log"))
        Dim seen As New List(Of LogEntry)
        Dim handler As LogService.LogEntryHandler = Sub(entry) seen.Add(entry)
        AddHandler LogService.Log, handler
        Try
            Dim metrics As New MetricsReporter()
            metrics.ReportMetrics()
        Finally
            RemoveHandler LogService.Log, handler
        End Try

        Assert.Single(seen)
        Assert.Equal(LogLevel.INFO, seen(0).LogLevel)
        Dim point As String = Text.RegularExpressions.Regex.Escape(Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        Dim match = Text.RegularExpressions.Regex.Match(seen(0).LogMessage, "^CH1 : [^ ]+,  CH2 : [^ ]+,  CH3 : [^ ]+,  CH4 : [^ ]+,  CH5 : ([0-9]+" & point & "[0-9]{2})$")
        Assert.True(match.Success, seen(0).LogMessage)
        ' CH5 is the private memory in megabytes.
        Dim megabytes As Double = Process.GetCurrentProcess().PrivateMemorySize64 / 1048576
        Assert.InRange(Double.Parse(match.Groups(1).Value), megabytes / 2, megabytes * 2)

        ' Asked on a thread with a window context, the process CPU reading does not deadlock.
        Dim worker As New Thread(Sub()
                                     SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                     Call New SystemMetrics().GetProcessCpuPercent()
                                 End Sub) With {.IsBackground = True}
        worker.Start()
        Assert.True(worker.Join(20000))
    End Sub

End Class
