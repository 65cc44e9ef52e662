''' <summary>
''' Lists two model numbers; SGTHA is 0 and SGTHACO2 is 1.
''' </summary>
Public Enum TelvatoModelNumber
    SGTHA
    SGTHACO2
End Enum
