''' <summary>
''' Maps command names to integer codes. Paired aliases share a value, so _R and _BRUN both give 12.
''' </summary>
Public Enum CompilerConstantSetCommand
    _VAR = 6
    _R = 12
    _BRUN = 12
    _B = 22
    _BOOL = 22
    _CS = 24
    _CANSEND = 24
    _EES = 27
    _EESAV = 27
    _TX = 30
    _LEFT = 30
    _TV = 31
    _RIGHT = 31
    _ANG = 65
    _ANGLE = 65
    _ZER = 121
    _MKM = 131
    _MKO = 132
    _MKP = 133
    _MKD = 134
    _MKT = 135
End Enum
