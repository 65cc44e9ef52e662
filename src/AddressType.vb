''' <summary>
''' Modbus data table of an address. Each value is the reference digit that AddressResolver reads
''' at the start of a five-digit address, e.g. 40001 is holding register 1.
''' </summary>
Public Enum AddressType
    Unknown = -1
    CoilDiscretes = 0
    InputDiscretes = 1
    InputRegisters = 3
    HoldingRegisters = 4
End Enum
