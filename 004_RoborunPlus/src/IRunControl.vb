' Declares what a run control must provide to the Roborun form. It is bound to a form and device
' through SetDevice. It rebuilds captions and chart settings from the control-board and
' power-board TreeConfig pair. It also sends queries and feeds charts, paced by its collect and
' check timers.
Imports RoborunPlus.TreeHelpers
Imports RoborunPlus.DeviceHelpers
Imports System.Windows.Threading

Interface IRunControl

    Sub SaveSettings()
    Sub LoadSettings()

    Sub SetDevice(ByVal sourceForm As Roborun, ByVal sourceDevice As RoboRunDevice)

    Sub ClearCaptions()
    Sub UpdateCaptions(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig)

    Sub ResetListValues()
    Sub EnableCollectTimer(ByVal enabled As Boolean)
    Sub EnableCheckTimer(ByVal enabled As Boolean)

    Sub SetChartCongiguration(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig)

    Function HandleCommand(ByVal e As RoborunPlus.DeviceHelpers.DeviceCommandEventArgs) As Boolean

    Function GetQueryString() As String
    Sub SendQueryString()

    Sub UpdateChartFeeder()

End Interface
