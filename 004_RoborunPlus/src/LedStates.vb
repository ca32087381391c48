''' <summary>
''' On is bracketed because it is a Visual Basic keyword, and Off is zero.
''' </summary>
Public Enum LedStates
    Off
    [On]
End Enum
