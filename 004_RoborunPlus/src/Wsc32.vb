''' <summary>
''' Binds WSC32.DLL, a native serial-port library, through Declare statements and defines the
''' numeric codes its functions take and return. Most functions take a zero-based port code as their
''' first argument, followed by one of the selector or command codes grouped below. Every binding
''' returns an Integer that may match one of the negative codes declared here. The Short constants
''' widen to Integer implicitly when they are passed.
''' </summary>
Module wsc32

    ''' <summary>
    ''' Port codes are zero-based: COM1 is 0 and COM16 is 15, so the code for COMn is n - 1.
    ''' </summary>
    Public Const COM1 As Short = 0
    Public Const COM2 As Short = 1
    Public Const COM3 As Short = 2
    Public Const COM4 As Short = 3
    Public Const COM5 As Short = 4
    Public Const COM6 As Short = 5
    Public Const COM7 As Short = 6
    Public Const COM8 As Short = 7
    Public Const COM9 As Short = 8
    Public Const COM10 As Short = 9
    Public Const COM11 As Short = 10
    Public Const COM12 As Short = 11
    Public Const COM13 As Short = 12
    Public Const COM14 As Short = 13
    Public Const COM15 As Short = 14
    Public Const COM16 As Short = 15

    ''' <summary>
    ''' Parity codes for the Parity argument of SioParms.
    ''' </summary>
    Public Const WSC_NoParity As Short = 0
    Public Const WSC_OddParity As Short = 1
    Public Const WSC_EvenParity As Short = 2
    Public Const WSC_MarkParity As Short = 3
    Public Const WSC_SpaceParity As Short = 4

    ''' <summary>
    ''' Stop-bit selectors for SioParms count from zero and do not equal the number of stop bits:
    ''' WSC_TwoStopBits is 2 and WSC_OneStopBit is 0.
    ''' </summary>
    Public Const WSC_OneStopBit As Short = 0
    Public Const WSC_One5StopBit As Short = 1
    Public Const WSC_TwoStopBits As Short = 2

    ''' <summary>
    ''' Unlike the other SioParms codes, word lengths equal the literal bit count, so
    ''' WSC_WordLength8 is 8.
    ''' </summary>
    Public Const WSC_WordLength5 As Short = 5
    Public Const WSC_WordLength6 As Short = 6
    Public Const WSC_WordLength7 As Short = 7
    Public Const WSC_WordLength8 As Short = 8

    ''' <summary>
    ''' Baud codes are ordinal indexes, not rates: WSC_Baud9600 is 5 and WSC_Baud115200 is 9.
    ''' </summary>
    Public Const WSC_Baud110 As Short = 0
    Public Const WSC_Baud300 As Short = 1
    Public Const WSC_Baud1200 As Short = 2
    Public Const WSC_Baud2400 As Short = 3
    Public Const WSC_Baud4800 As Short = 4
    Public Const WSC_Baud9600 As Short = 5
    Public Const WSC_Baud19200 As Short = 6
    Public Const WSC_Baud38400 As Short = 7
    Public Const WSC_Baud57600 As Short = 8
    Public Const WSC_Baud115200 As Short = 9

    ''' <summary>
    ''' Each is a single bit, so they combine with Or into a mask: WSC_PARITY Or WSC_FRAME is
    ''' &amp;HC. A combined value is tested with And against each flag.
    ''' </summary>
    Public Const WSC_RXOVER As Integer = &H1
    Public Const WSC_OVERRUN As Integer = &H2
    Public Const WSC_PARITY As Integer = &H4
    Public Const WSC_FRAME As Integer = &H8
    Public Const WSC_BREAK As Integer = &H10
    Public Const WSC_TXFULL As Integer = &H100

    ''' <summary>
    ''' Codes for the Cmd argument of SioBrkSig.
    ''' </summary>
    Public Const WSC_ASSERT_BREAK As Short = 65
    Public Const WSC_CANCEL_BREAK As Short = 67
    Public Const WSC_DETECT_BREAK As Short = 68

    ''' <summary>
    ''' Codes for the Cmd argument of SioDTR and SioRTS. They are distinct within this group, but
    ''' WSC_CLEAR_LINE has the same value, 67, as WSC_CANCEL_BREAK.
    ''' </summary>
    Public Const WSC_SET_LINE As Short = 83
    Public Const WSC_CLEAR_LINE As Short = 67
    Public Const WSC_READ_LINE As Short = 82

    ''' <summary>
    ''' All are negative, running from -1 to -12 with a gap between -5 and -10.
    ''' </summary>
    Public Const IE_BADID As Short = -1
    Public Const IE_OPEN As Short = -2
    Public Const IE_NOPEN As Short = -3
    Public Const IE_MEMORY As Short = -4
    Public Const IE_DEFAULT As Short = -5
    Public Const IE_HARDWARE As Short = -10
    Public Const IE_BYTESIZE As Short = -11
    Public Const IE_BAUDRATE As Short = -12

    Public Const WSC_IO_ERROR As Short = -13
    ''' <summary>
    ''' WSC_NO_DATA and WSC_BUSY share -100, so a -100 result matches both constants, and which one
    ''' applies depends on the call that returned it.
    ''' </summary>
    Public Const WSC_NO_DATA As Short = -100
    Public Const WSC_BUSY As Short = -100
    Public Const WSC_RANGE As Short = -101
    Public Const WSC_ABORTED As Short = -102
    Public Const WSC_WIN32ERR As Short = -103
    Public Const WSC_EXPIRED As Short = -104
    Public Const WSC_BUFFERS As Short = -105
    Public Const WSC_THREAD As Short = -106
    Public Const WSC_TIMEOUT As Short = -107
    Public Const WSC_KEYCODE As Short = -108


    ''' <summary>
    ''' Codes for SioFlow, distinct among themselves. The numbers recur elsewhere: 72 is also
    ''' WSC_GET_HANDLE, and 83 is also WSC_SET_LINE and WSC_SIGNAL, so a value only has meaning
    ''' together with the function it is passed to.
    ''' </summary>
    Public Const WSC_HARDWARE_FLOW_CONTROL As Short = 72
    Public Const WSC_SOFTWARE_FLOW_CONTROL As Short = 83
    Public Const WSC_NO_FLOW_CONTROL As Short = 78
    Public Const WSC_WAIT_ON_PUTS As Short = 87
    Public Const WSC_SET_BURST As Short = 66

    Public Const WSC_GET_HANDLE As Short = 72

    Public Const WSC_SIGNAL As Short = 83

    ''' <summary>
    ''' Small positive values, so they can never equal any of the negative error codes above.
    ''' </summary>
    Public Const WSC_IO_PENDING As Short = 2
    Public Const WSC_IO_COMPLETE As Short = 3


    ''' <summary>
    ''' Selectors for SioInfo; WSC_GET_BUILD has the same value, 66, as WSC_SET_BURST.
    ''' </summary>
    Public Const WSC_GET_VERSION As Short = 86
    Public Const WSC_GET_BUILD As Short = 66


    ''' <summary>
    ''' Integer is 32 bits here. Declare without a character-set keyword already marshals strings as
    ''' Ansi, so the explicit Ansi on the string functions below changes nothing.
    ''' </summary>
    Declare Function SioBaud Lib "WSC32.DLL" (ByVal Port As Integer, ByVal BaudCode As Integer) As Integer

    Declare Function SioBrkSig Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Cmd As Integer) As Integer

    Declare Function SioCTS Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioDCD Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioDone Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioDSR Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioDTR Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Cmd As Integer) As Integer

    Declare Function SioEvent Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Mask As Integer) As Integer

    Declare Function SioEventChar Lib "WSC32.DLL" (ByVal Port As Integer, ByVal EvtChar As Integer, ByVal Timeout As Integer) As Integer

    Declare Function SioEventWait Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Mask As Integer, ByVal Timeout As Integer) As Integer

    Declare Function SioFlow Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Code As Integer) As Integer

    Declare Function SioGetc Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    ''' <summary>
    ''' SioGetReg and SioInfo take no port argument, unlike most functions here.
    ''' </summary>
    Declare Ansi Function SioGetReg Lib "WSC32.DLL" (ByRef Buffer As String, ByVal StringSize As Integer) As Integer

    ''' <summary>
    ''' The string functions pass Buffer ByRef together with a size argument, except SioByteToShort
    ''' and SioShortToByte, which take the buffer alone.
    ''' </summary>
    Declare Ansi Function SioGets Lib "WSC32.DLL" (ByVal Port As Integer, ByRef Buffer As String, ByVal StringSize As Integer) As Integer

    Declare Function SioInfo Lib "WSC32.DLL" (ByVal Cmd As Integer) As Integer

    Declare Function SioKeyCode Lib "WSC32.DLL" (ByVal KeyCode As Integer) As Integer

    Declare Function SioMessage Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Handle As Integer, ByVal MsgCode As Integer, ByVal Mask As Integer) As Integer

    Declare Function SioParms Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Parity As Integer, ByVal StopBits As Integer, ByVal WordLength As Integer) As Integer

    Declare Function SioPutc Lib "WSC32.DLL" (ByVal Port As Integer, ByVal CharCode As Integer) As Integer

    Declare Ansi Function SioPuts Lib "WSC32.DLL" (ByVal Port As Integer, ByRef Buffer As String, ByVal Size As Integer) As Integer

    Declare Function SioRead Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Reg As Integer) As Integer

    ''' <summary>
    ''' Besides the port code, SioReset takes the receive and transmit queue sizes.
    ''' </summary>
    Declare Function SioReset Lib "WSC32.DLL" (ByVal Port As Integer, ByVal RxQueSize As Integer, ByVal TxQueSize As Integer) As Integer

    Declare Function SioRI Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioRTS Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Cmd As Integer) As Integer

    Declare Function SioRxClear Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioRxQue Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    ''' <summary>
    ''' SioSetInteger takes a parameter selector and its value for the given port.
    ''' </summary>
    Declare Function SioSetInteger Lib "WSC32.DLL" (ByVal Port As Integer, ByVal ParmName As Integer, ByVal ParmValue As Integer) As Integer

    Declare Function SioStatus Lib "WSC32.DLL" (ByVal Port As Integer, ByVal Mask As Integer) As Integer

    ''' <summary>
    ''' SioTimer is the only binding with no arguments.
    ''' </summary>
    Declare Function SioTimer Lib "WSC32.DLL" () As Integer

    Declare Function SioTxClear Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioTxQue Lib "WSC32.DLL" (ByVal Port As Integer) As Integer

    Declare Function SioUnGetc Lib "WSC32.DLL" (ByVal Port As Integer, ByVal CharCode As Integer) As Integer

    Declare Ansi Function SioWinError Lib "WSC32.DLL" (ByRef Buffer As String, ByVal Size As Integer) As Integer

    Declare Ansi Function SioByteToShort Lib "WSC32.DLL" (ByRef Buffer As String) As Integer

    Declare Ansi Function SioShortToByte Lib "WSC32.DLL" (ByRef Buffer As String) As Integer

End Module
