''' <summary>
''' The two ends of the null-modem stand-in (stubs/nullmodem): the program under test opens
''' ProgramPort and the test's peer or the emulator opens PeerPort. The environment may name
''' another pair.
''' </summary>
Module TestPorts
    Public ReadOnly ProgramPort As String = If(Environment.GetEnvironmentVariable("NULLMODEM_A"), "/dev/ttyS90")
    Public ReadOnly PeerPort As String = If(Environment.GetEnvironmentVariable("NULLMODEM_B"), "/dev/ttyS91")
End Module
