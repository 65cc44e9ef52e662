''' <summary>
''' State of ConfigValidator's licence check.
''' </summary>
Public Enum ValidationState
    Unvalidated
    Validated
End Enum
