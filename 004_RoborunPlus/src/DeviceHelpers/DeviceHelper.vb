Imports System.IO.Ports

Namespace DeviceHelpers

    ''' <summary>
    ''' The serial settings of the sensor and the discovery exchange that tells it from other
    ''' devices. The emulator (RenriRel.DeviceEmulator.DeviceHelper) uses the same values.
    ''' </summary>
    Public Module DeviceHelper

        Public ReadOnly UnknownBoard As String = "Unknown"

        Public ReadOnly DiscoveryToSend As String = "?DEVICE" & vbCr
        Public ReadOnly DiscoveryToRecieve As String = "DEVICE=OK" & vbCr

        Public ReadOnly BaudRate As Integer = 115200
        Public ReadOnly DataBits As Integer = 8
        Public ReadOnly Parity As Parity = Parity.None
        Public ReadOnly StopBits As StopBits = StopBits.One
        Public ReadOnly Handshake As Handshake = Handshake.None

        ''' <summary>
        ''' The serial ports of the machine, read anew on each access.
        ''' </summary>
        Public ReadOnly Property SerialPortNames As Specialized.StringCollection
            Get
                Dim names As New Specialized.StringCollection
                names.AddRange(SerialPort.GetPortNames())
                Return names
            End Get
        End Property

    End Module

End Namespace
