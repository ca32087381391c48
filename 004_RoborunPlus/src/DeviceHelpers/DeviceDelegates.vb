' Declares the serial port states, the kinds of device events and the handler signatures for those
' events. Each handler takes the sender and an event-args object, and only the check-start handler
' receives plain EventArgs with no payload.
Namespace DeviceHelpers

    ''' <summary>
    ''' None is the zero value, so an unset field reads as None rather than Closed.
    ''' </summary>
    Public Enum ComPortStatus
        None
        Open
        Closed
    End Enum

    Public Enum DeviceEvents
        DeviceUnPlugged
        DevicePlugged
        DeviceDataRecieved
        DeviceComChecked
        DeviceCheckStart
        DeviceCommand
    End Enum

    Public Delegate Sub DeviceDataReceivedHandler(ByVal sender As Object, ByVal e As DeviceDataReceivedEventArgs)
    Public Delegate Sub DeviceCommandHandler(ByVal sender As Object, ByVal e As DeviceCommandEventArgs)
    Public Delegate Sub DeviceComCheckedHandler(ByVal sender As Object, ByVal e As DeviceComCheckedEventArgs)
    Public Delegate Sub DeviceCheckStartHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub DeviceUnPluggedHandler(ByVal sender As Object, ByVal e As DeviceEventArgs)
    Public Delegate Sub DevicePluggedHandler(ByVal sender As Object, ByVal e As DeviceEventArgs)


End Namespace
