''' <summary>
''' Button of ChoiceDialog that the user pressed: left, centre or right.
''' </summary>
Public Enum PromptChoice
    YES
    No
    RETRY
End Enum
