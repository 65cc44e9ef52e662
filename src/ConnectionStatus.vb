''' <summary>
''' Outcome of one uplink request and its message checks. HttpExchange casts any HTTP status code
''' other than 200 straight to this type, so the named members stay outside the HTTP code range.
''' </summary>
Public Enum ConnectionStatus
    Unknow = -1
    OK = 0
    SelfRequestTimeout = 1
    NetworkError = 2
    ParseError = 3
    MessageNothing = 4
    UnmatchPayload = 5
    BaseConvertError = 6
    MsgConvertError = 7
    ExpiredMessage = 8
    AlvaroAiADConverterError = 9
End Enum
