''' <summary>
''' Performance counter names used by SystemMetrics.
''' </summary>
Public NotInheritable Class CounterNames
    Public Const PROCESS As String = "Process"
    Public Const PRC_TIME As String = "% Processor Time"
    Public Const ID_PRC As String = "ID Process"
End Class
