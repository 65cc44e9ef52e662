''' <summary>
''' Uplink handler of one device, as DeviceFactory hands it to DeviceClient. UplinkValidatorBase
''' implements it for the three device handlers.
''' </summary>
Public MustInherit Class DeviceHandler
    Public MustOverride Function LoadMappings(ByVal record As DeviceRecord) As Boolean
    Public MustOverride Function ValidateRequestAsync(ByVal request As HttpExchange) As Task(Of Boolean)
    Public MustOverride Function ValidateRecord(ByRef entries As EntryList) As Boolean
    Public MustOverride Function BuildStatusMessage() As LogEntry
End Class
