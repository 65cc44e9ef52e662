''' <summary>
''' Rows of the basic-information address grid, in the order of BasicInfoMapping's fields.
''' </summary>
Public Enum BasicInfoGridRowIndex
    SeqNo
    ReceiveYear
    ReceiveMonth
    ReceiveDay
    ReceiveHour
    ReceiveMin
    ReceiveSec
    CommStatus
End Enum
