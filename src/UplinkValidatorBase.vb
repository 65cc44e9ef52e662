''' <summary>
''' Shared base for device uplink validators. It owns a MessageMapper for basic message fields and a
''' ParamRegistry for message values, and it keeps the last checked HttpExchange. LoadMappings must
''' fill both from a DeviceRecord before a derived ValidateRequestAsync calls RunValidationAsync and
''' maps a message. ValidateRecord then writes both into an EntryList, and BuildStatusMessage turns
''' the status held by the mapper into a LogEntry.
''' </summary>
Public MustInherit Class UplinkValidatorBase
    Inherits DeviceHandler

    Private m_AppDataFileContent As DeviceRecord
    Protected _basicInfoValidator As MessageMapper
    Protected _messageValueValidator As ParamRegistry
    ''' <summary>
    ''' Set by RunValidationAsync. BuildStatusMessage reads the elapsed time from it in the OK,
    ''' expired and AD-error cases, so RunValidationAsync must have run first.
    ''' </summary>
    Protected _request As HttpExchange

    <DebuggerStepThrough>
    Public MustOverride Overrides Function ValidateRequestAsync(ByVal a_request As HttpExchange) As Task(Of Boolean)

    Public Sub New()
        _basicInfoValidator = New MessageMapper()
        _messageValueValidator = New ParamRegistry()
    End Sub

    ''' <summary>
    ''' Basic info is loaded before message values, and the first failure stops the load. Any
    ''' exception raised while loading returns False.
    ''' </summary>
    Public Overrides Function LoadMappings(ByVal a_AppDataFileContent As DeviceRecord) As Boolean
        m_AppDataFileContent = a_AppDataFileContent
        Try
            If Not _basicInfoValidator.MapBasicInfo(m_AppDataFileContent.BasicInfoMapping) Then
                Return False
            End If
            If Not _messageValueValidator.LoadParams(m_AppDataFileContent.MessageValueMapping) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Protected Async Function RunValidationAsync(ByVal a_request As HttpExchange) As Task(Of Boolean)
        _request = a_request
        ' The transport result becomes the first status, so a timeout or HTTP error is reported
        ' without reading the body.
        _basicInfoValidator.SetStatus(_request.GetResultStatus())
        If Not _basicInfoValidator.GetStatus() = ConnectionStatus.OK Then
            Return False
        End If
        Dim bodyText As String = Nothing
        If Not Await a_request.ReadPayloadAsync(bodyText) Then
            _basicInfoValidator.SetStatus(ConnectionStatus.ParseError)
            Return False
        End If
        Return True
    End Function

    Public Overrides Function ValidateRecord(ByRef a_entries As EntryList) As Boolean
        ' Basic fields are collected before values. If either step fails, the method returns False
        ' and the later step is skipped.
        If Not _basicInfoValidator.CollectEntries(a_entries) Then
            Return False
        End If

        If Not _messageValueValidator.WriteToMap(a_entries) Then
            Return False
        End If
        Return True
    End Function

    Public Overrides Function BuildStatusMessage() As LogEntry
        Dim message As String = String.Empty
        Dim status As ConnectionStatus = _basicInfoValidator.GetStatus()
        Select Case status
            Case ConnectionStatus.OK
                message = String.Format("OKires_rec_String:{0}ms ", _request.GetElapsedMilliseconds())
                message = message + String.Format("Values/{0} ", _basicInfoValidator.BuildSummary())
                message = message + String.Format("Values/{0} ", _messageValueValidator.Describe())
                Return New LogEntry(LogLevel.INFO, message)
            Case ConnectionStatus.ExpiredMessage
                message = String.Format("OKires_rec_String:{0}ms ", _request.GetElapsedMilliseconds())
                message = message + String.Format("WillBe Deleted! - SeqNo:{0} ", _basicInfoValidator.BuildSummary())
                message = message + String.Format("Values/{0} ", _messageValueValidator.Describe())
                Return New LogEntry(LogLevel.WARNING, message)
            Case ConnectionStatus.AlvaroAiADConverterError
                message = String.Format("OKires_rec_String:{0}ms ", _request.GetElapsedMilliseconds())
                message = message + String.Format(" AI_AD_Error!!! - SeqNo:{0} ", _basicInfoValidator.BuildSummary())
                message = message + String.Format("Values/{0} ", _messageValueValidator.Describe())
                Return New LogEntry(LogLevel.WARNING, message)
            ' Every other status, for example ParseError, MessageNothing or UnmatchPayload, is
            ' logged as a warning with its numeric value and its enum name.
            Case Else
                message = String.Format("Results-Error {0} {1}", CInt(_basicInfoValidator.GetStatus()), _basicInfoValidator.GetStatus().ToString())
                Return New LogEntry(LogLevel.WARNING, message)
        End Select
    End Function
End Class
