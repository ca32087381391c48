Namespace DeviceHelpers

    ''' <summary>
    ''' Raised when a device is plugged into or unplugged from a port.
    ''' </summary>
    Public Class DeviceEventArgs
        Inherits EventArgs

        Public ReadOnly Property PortName As String

        Public Sub New(ByVal portName As String)
            Me.PortName = portName
        End Sub
    End Class

    ''' <summary>
    ''' Raw text read from the device, before it is split into commands.
    ''' </summary>
    Public Class DeviceDataReceivedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Data As String

        Public Sub New(ByVal data As String)
            Me.Data = data
        End Sub
    End Class

    ''' <summary>
    ''' The outcome of probing one port during discovery.
    ''' </summary>
    Public Class DeviceComCheckedEventArgs
        Inherits EventArgs

        Public ReadOnly Property PortName As String
        Public ReadOnly Property PortStatus As ComPortStatus
        Public ReadOnly Property Message As String

        Public Sub New(ByVal portName As String, ByVal status As ComPortStatus, ByVal message As String)
            Me.PortName = portName
            Me.PortStatus = status
            Me.Message = message
        End Sub
    End Class

    ''' <summary>
    ''' One reply line "CMD=args": Data is the whole line, CommandText the part before the first "="
    ''' and CommandArguments the rest. A handler sets RemoveFromCache to take the reply out of the
    ''' device's command cache.
    ''' </summary>
    Public Class DeviceCommandEventArgs
        Inherits EventArgs

        Public ReadOnly Property Data As String
        Public ReadOnly Property CommandText As String
        Public ReadOnly Property CommandArguments As String
        Public Property RemoveFromCache As Boolean = False

        Public Sub New(ByVal data As String, ByVal commandText As String, ByVal commandArguments As String)
            Me.Data = data
            Me.CommandText = commandText
            Me.CommandArguments = commandArguments
        End Sub
    End Class

End Namespace
