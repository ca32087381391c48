''' <summary>
''' Maps configuration parameter names to integer codes, and each name here has its own distinct
''' value. Members are not declared in numeric order (_MMOD = 39 sits among codes above 200), so the
''' listing order carries no meaning, and a new member needs a value not already used.
''' </summary>
Public Enum CompilerConstantGetSetConfig
    _EE = 0
    _RWD = 8
    _ECHOF = 9
    _RSBR = 10
    _BRUN = 72
    _CEN = 86
    _CNOD = 87
    _CBR = 88
    _CHB = 89
    _CAS = 90
    _CLSN = 91
    _CSRT = 92
    _CTPS = 93
    _SCRO = 94
    _CTT = 112
    _DMOD = 161
    _MNOD = 162
    _MDAL = 202
    _MMOD = 39
    _BADJ = 96
    _DIM = 101
    _ZGYR = 115
    _TPOL = 117
    _TWDT = 118
    _TXOF = 120
    _TINV = 121
    _TMS = 122
    _TWAD = 123
    _ZADJ = 124
    _AADJ = 128
    _TRF2 = 129
    _TRF05 = 130
    _TRF5 = 131
    _TC2 = 132
    _TC05 = 133
    _TC5 = 134
    _TW2 = 135
    _TW05 = 136
    _TW5 = 137
    _TZER = 138
    _GRNG = 139
    _GYZR = 140
    _FCAL = 199
    _ANAM = 200
    _PWMM = 125
    _PWMI = 126
    _PWMX = 127
    _LEG = 146
    _ZANG = 212
    _CCFG = 221
    _MSP = 226
End Enum
