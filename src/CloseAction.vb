''' <summary>
''' Code that ChoiceDialog hands back with the user's choice.
''' </summary>
Public Enum CloseAction
    DEVICE_UNKNOWN_ERROR
End Enum
