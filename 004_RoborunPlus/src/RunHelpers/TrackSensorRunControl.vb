Imports RoborunPlus.TreeHelpers

''' <summary>
''' The run panel of the track sensors: the track strip fed from the status flags, the track
''' readings, the sensor array values, the fault flags and the I/O group.
''' </summary>
Public Class TrackSensorRunControl
    Inherits RunControlBase

    Private ReadOnly trackIndicator As New TrackIndicator With {.Dock = DockStyle.Fill}
    Private ReadOnly nudSpeed As New NumericUpDown With {.Dock = DockStyle.Bottom, .DecimalPlaces = 1, .Increment = 0.5D, .Minimum = 0.5D, .Maximum = 10, .Value = 1}
    ''' <summary>
    ''' Value labels keyed by reply name; ShowValues indexes this by name, so each query name that
    ''' ShowIoValues does not take needs an entry here.
    ''' </summary>
    Private ReadOnly lblValues As New Dictionary(Of String, Label)
    ''' <summary>
    ''' The last FS value; Collect adds it on every tick, so it repeats on the strip until the next
    ''' FS reply.
    ''' </summary>
    Private status As Integer = 0

    Public Sub New()
        Dim strip As New Panel With {.Dock = DockStyle.Left, .Width = 120}
        strip.Controls.Add(trackIndicator)
        strip.Controls.Add(nudSpeed)
        strip.Controls.Add(New Label With {.Dock = DockStyle.Bottom, .Text = "Speed", .Height = 16})
        Dim values As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
        ' Each entry is "reply name:caption": the caption fills the first column, the value label
        ' the second.
        For Each item In {"T:Track", "MZ:Sensors", "FS:Status Flags", "FF:Fault Flags"}
            Dim parts = item.Split(":"c)
            values.Controls.Add(New Label With {.Text = parts(1), .AutoSize = True})
            lblValues(parts(0)) = New Label With {.AutoSize = True, .MaximumSize = New Size(400, 0)}
            values.Controls.Add(lblValues(parts(0)))
        Next
        Controls.Add(values)
        Controls.Add(strip)
        ' Docking lays out the last added control first: the I/O group takes the right, the strip
        ' the left, and the value table fills the rest.
        Controls.Add(CreateIoGroup())
        AddHandler nudSpeed.ValueChanged, Sub() UpdateChartFeeder()
    End Sub

    Protected Overrides ReadOnly Property QueryNames As String()
        Get
            ' T, MZ, FS and FF go to the value labels; D, DO, AI and PI go to the I/O group.
            Return {"T", "MZ", "FS", "FF", "D", "DO", "AI", "PI"}
        End Get
    End Property

    Protected Overrides Sub ShowValues(ByVal name As String, ByVal values As List(Of Integer?))
        If ShowIoValues(name, values) Then Return
        ' An empty FS reply keeps the previous status.
        If name = "FS" AndAlso values.Count > 0 Then status = values(0).GetValueOrDefault()
        ' Values are joined with two spaces, and a missing value shows as nothing, e.g. 5,
        ' Nothing, 7 gives "5    7".
        lblValues(name).Text = String.Join("  ", values)
    End Sub

    ''' <summary>
    ''' The strip moves on at the collect rate, showing the last status flags.
    ''' </summary>
    Protected Overrides Sub Collect()
        trackIndicator.Add(status)
    End Sub

    Public Overrides Sub SetChartCongiguration(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig)
        ' The strip restarts empty with no old flags.
        status = 0
        trackIndicator.Clear()
    End Sub

    Public Overrides Sub UpdateChartFeeder()
        trackIndicator.Speed = nudSpeed.Value
    End Sub

    Public Overrides Sub ResetListValues()
        MyBase.ResetListValues()
        status = 0
        For Each lbl In lblValues.Values
            lbl.Text = ""
        Next
    End Sub

    Public Overrides Sub SaveSettings()
        My.Settings.TrackIndicatorSpeed = nudSpeed.Value
    End Sub

    Public Overrides Sub LoadSettings()
        ' The stored speed must lie within the box's range of 0.5 to 10.
        nudSpeed.Value = CDec(My.Settings.TrackIndicatorSpeed)
    End Sub
End Class
