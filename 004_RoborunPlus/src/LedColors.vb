''' <summary>
''' Black is declared first, so it is the zero default value.
''' </summary>
Public Enum LedColors
    Black
    Red
    Green
End Enum
