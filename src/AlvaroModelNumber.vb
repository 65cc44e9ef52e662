''' <summary>
''' Device models; AlvaroDeviceCatalog lists each of them with its names.
''' </summary>
Public Enum AlvaroModelNumber
    OWU101S
    OWU102S
    OWU201S
End Enum
