''' <summary>
''' Colours that StatusLabel can show.
''' </summary>
Public Enum StatusColor
    Gray
    Green
    Gold
    Orange
    Red
End Enum
