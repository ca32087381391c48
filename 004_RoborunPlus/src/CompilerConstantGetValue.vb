''' <summary>
''' Maps value-query names to integer codes. Most codes have both a short and a long alias: _M and
''' _MOTCMD are both 1, and _GY and _GYRO are both 64, so either spelling gives the same number.
''' Because values repeat, turning a code back into a name with ToString may return either alias, so
''' compare these numerically.
''' </summary>
Public Enum CompilerConstantGetValue
    _M = 1
    _MOTCMD = 1
    _ANG = 65
    _ANGLE = 65
    _VAR = 6
    _D = 14
    _DIGIN = 14
    _T = 18
    _TEMP = 18
    _B = 22
    _BOOL = 22
    _LK = 29
    _LOCKED = 29
    _FID = 30
    _TRN = 31
    _CL = 38
    _CALIVE = 38
    _CAN = 39
    _CF = 40
    _MBV = 46
    _MBB = 47
    _UID = 50
    _FIN = 63
    _SCC = 69
    _ICL = 70
    _FS = 20
    _STFLAG = 20
    _MGD = 41
    _MGDET = 41
    _MGT = 42
    _MGTRACK = 42
    _MGM = 43
    _MGMRKR = 43
    _MGS = 44
    _MGSTATUS = 44
    _MGY = 45
    _MGYRO = 45
    _MGX = 82
    _TS = 58
    _LINES = 58
    _MRS = 59
    _MSENS = 59
    _MZ = 60
    _MSZER = 60
    _PK = 61
    _MPEAK = 61
    _RF = 62
    _MREF = 62
    _GY = 64
    _GYRO = 64
    _CUI = 68
    _MGW = 125
    _MKC = 126
    _MKS = 127
    _MKE = 128
    _MKL = 129
    _MKF = 130
    _MKM = 131
    _MKO = 132
    _MKP = 133
    _MKD = 134
    _MKT = 135
    _MKV = 136
End Enum
