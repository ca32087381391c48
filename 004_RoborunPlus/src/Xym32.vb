' Binds XYM32.DLL, a native file-transfer library, and defines its status, error and parameter
' codes. Option Strict Off lets the Short constants and Integer results convert implicitly,
' including narrowing conversions, without casts. Transfers are started per port with xyStartTx or
' xyStartRx. Progress is read through xyGetParameter with the XY_GET_ selectors, and behaviour is
' adjusted through xySetParameter or xySetString with the XY_SET_ selectors.
Option Strict Off
Option Explicit On
Module xym32


    ''' <summary>
    ''' XY_IDLE and XY_NO_ERROR are both 0, so a zero result matches either constant, depending on
    ''' which query produced it.
    ''' </summary>
    Public Const XY_IDLE As Short = 0
    Public Const XY_NO_ERROR As Short = 0
    ''' <summary>
    ''' Error codes run from -300 to -320, apart from the -1 to -108 range in wsc32, so a negative
    ''' result can be traced to its library by its range.
    ''' </summary>
    Public Const XY_UNKNOWN_ERROR As Short = -300
    Public Const XY_ALREADY_ACTIVE_ERROR As Short = -301
    Public Const XY_CANNOT_OPEN_ERROR As Short = -302
    Public Const XY_EMPTY_FILE_ERROR As Short = -303
    Public Const XY_NO_STARTUP_CHAR_ERROR As Short = -304
    Public Const XY_NOT_NCG_ERROR As Short = -305
    Public Const XY_DISK_READ_ERROR As Short = -306
    Public Const XY_NO_EOT_ACK_ERROR As Short = -307
    Public Const XY_INTERNAL_ERROR As Short = -308
    Public Const XY_CANCELLED_ERROR As Short = -309
    Public Const XY_OUT_OF_SYNC_ERROR As Short = -310
    Public Const XY_RETRIES_ERROR As Short = -311
    Public Const XY_BAD_PACKET_NBR_ERROR As Short = -312
    Public Const XY_TIMED_OUT_ERROR As Short = -313
    Public Const XY_NO_SUCH_FILE_ERROR As Short = -314
    Public Const XY_NOT_ACTIVE_ERROR As Short = -315
    Public Const XY_PORT_RANGE_ERROR As Short = -316
    Public Const XY_DISK_WRITE_ERROR As Short = -317
    Public Const XY_ABORTED_ERROR As Short = -318
    Public Const XY_MEMORY_ERROR As Short = -319
    Public Const XY_SHORT_PACKET As Short = -320

    ''' <summary>
    ''' Sequential selectors from 0 to 15 for the ParmName argument of xyGetParameter.
    ''' </summary>
    Public Const XY_GET_ERROR_CODE As Short = 0
    Public Const XY_GET_ERROR_STATE As Short = 1
    Public Const XY_GET_PACKET As Short = 2
    Public Const XY_GET_STATE As Short = 3
    Public Const XY_GET_FILE_SIZE As Short = 4
    Public Const XY_GET_NBR_NAKS As Short = 5
    Public Const XY_GET_DEBUG As Short = 6
    Public Const XY_GET_LAST_GET As Short = 7
    Public Const XY_GET_LAST_PUT As Short = 8
    Public Const XY_GET_GET_COUNT As Short = 9
    Public Const XY_GET_PUT_COUNT As Short = 10
    Public Const XY_GET_DRVER_COUNT As Short = 11
    Public Const XY_GET_VERSION As Short = 12
    Public Const XY_GET_BUILD As Short = 13
    Public Const XY_GET_SHORT_PACKETS As Short = 14
    Public Const XY_GET_PACKETS_ACKED As Short = 15

    ''' <summary>
    ''' Setter selectors start at 52, above the getter range, with gaps at 56, 57 and 59.
    ''' </summary>
    Public Const XY_SET_NAK_RATE As Short = 52
    Public Const XY_SET_EOF_CHAR As Short = 53
    Public Const XY_SET_STARTUP_WAIT As Short = 54
    Public Const XY_SET_ONE_SECOND As Short = 55
    Public Const XY_SET_FILES_DIR As Short = 58
    Public Const XY_SET_TIMEOUT_WAIT As Short = 60
    Public Const XY_SET_LOG_FILE As Short = 61

    Declare Function xyAbort Lib "XYM32.DLL" (ByVal Port As Integer) As Integer
    ''' <summary>
    ''' xyAcquire takes the first and last port of a range, while xyRelease takes no port at all.
    ''' </summary>
    Declare Function xyAcquire Lib "XYM32.DLL" (ByVal First As Integer, ByVal Last As Integer) As Integer
    Declare Function xyDebug Lib "XYM32.DLL" (ByVal Port As Integer) As Integer
    Declare Function xyDriver Lib "XYM32.DLL" (ByVal Port As Integer) As Integer
    ''' <summary>
    ''' xyGetFileName and xyGetMessage fill a ByRef string and pass a separate size argument
    ''' alongside it.
    ''' </summary>
    Declare Ansi Function xyGetFileName Lib "XYM32.DLL" (ByVal Port As Integer, ByRef Text As String, ByVal Size As Integer) As Integer
    Declare Ansi Function xyGetMessage Lib "XYM32.DLL" (ByVal Port As Integer, ByRef Text As String, ByVal Size As Integer) As Integer
    Declare Function xyGetParameter Lib "XYM32.DLL" (ByVal Port As Integer, ByVal ParmName As Integer) As Integer
    Declare Function xySetParameter Lib "XYM32.DLL" (ByVal Port As Integer, ByVal ParmName As Integer, ByVal ParmValue As Integer) As Integer
    Declare Function xyRelease Lib "XYM32.DLL" () As Integer
    ''' <summary>
    ''' xyStartRx and xyStartTx both take the buffer ByRef, then a distinct Integer flag, then
    ''' Batch.
    ''' </summary>
    Declare Ansi Function xyStartRx Lib "XYM32.DLL" (ByVal Port As Integer, ByRef Buffer As String, ByVal NCRchar As Integer, ByVal Batch As Integer) As Integer
    Declare Ansi Function xyStartTx Lib "XYM32.DLL" (ByVal Port As Integer, ByRef Buffer As String, ByVal OneKflag As Integer, ByVal Batch As Integer) As Integer
    ''' <summary>
    ''' xySetString is the string counterpart of xySetParameter for the same per-port selectors.
    ''' </summary>
    Declare Ansi Function xySetString Lib "XYM32.DLL" (ByVal Port As Integer, ByVal ParmName As Integer, ByRef Text As String) As Integer

End Module
