Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers

Public Class FlowSensorRunControl
    Inherits UserControl
    Implements IRunControl

    Private form As Roborun
    Private device As RoboRunDevice

    Public Sub SaveSettings() Implements IRunControl.SaveSettings
    End Sub
    Public Sub LoadSettings() Implements IRunControl.LoadSettings
    End Sub
    Public Sub SetDevice(ByVal sourceForm As Roborun, ByVal sourceDevice As RoboRunDevice) Implements IRunControl.SetDevice
        form = sourceForm
        device = sourceDevice
    End Sub
    Public Sub ClearCaptions() Implements IRunControl.ClearCaptions
    End Sub
    Public Sub UpdateCaptions(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig) Implements IRunControl.UpdateCaptions
    End Sub
    Public Sub ResetListValues() Implements IRunControl.ResetListValues
    End Sub
    Public Sub EnableCollectTimer(ByVal enabled As Boolean) Implements IRunControl.EnableCollectTimer
    End Sub
    Public Sub EnableCheckTimer(ByVal enabled As Boolean) Implements IRunControl.EnableCheckTimer
    End Sub
    Public Sub SetChartCongiguration(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig) Implements IRunControl.SetChartCongiguration
    End Sub
    Public Function HandleCommand(ByVal e As DeviceCommandEventArgs) As Boolean Implements IRunControl.HandleCommand
        Return False
    End Function
    Public Function GetQueryString() As String Implements IRunControl.GetQueryString
        Return ""
    End Function
    Public Sub SendQueryString() Implements IRunControl.SendQueryString
    End Sub
    Public Sub UpdateChartFeeder() Implements IRunControl.UpdateChartFeeder
    End Sub
End Class
