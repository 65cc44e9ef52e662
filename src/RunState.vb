''' <summary>
''' State of the collection, as CollectionController reports it to the main window.
''' </summary>
Public Enum RunState
    NotInitialized
    [Stop]
    WaitStartup
    Running
    FATAL
    [Error]
    WARNING
End Enum
