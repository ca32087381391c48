Imports RoborunPlus.TreeHelpers

''' <summary>
''' The run panel of the flow sensors: the travelled path (MM, in mm), the orientation (EO), the
''' status and fault flags and the I/O group. The 3D view of the sensor, FlowSensorViewer, is a WPF
''' control that is not built here: a plain area stands in its place and shows the angles it
''' would be turned by.
''' </summary>
Public Class FlowSensorRunControl
    Inherits RunControlBase

    Private path As New SlidingBuffer(Of Point)(600)
    Private ReadOnly pnlPath As New DoubleBufferedPanel With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle}
    Private ReadOnly nudScale As New NumericUpDown With {.Dock = DockStyle.Bottom, .Minimum = 1, .Maximum = 1000, .Value = 10}
    Private ReadOnly lblViewer As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.FixedSingle}
    Private ReadOnly lblFlags As New Label With {.Dock = DockStyle.Bottom, .Height = 40}
    Private position As Point? = Nothing
    Private statusFlags As String = ""
    Private faultFlags As String = ""

    Public Sub New()
        Dim left As New Panel With {.Dock = DockStyle.Fill}
        left.Controls.Add(pnlPath)
        left.Controls.Add(nudScale)
        left.Controls.Add(New Label With {.Dock = DockStyle.Bottom, .Text = "Scale (mm per pixel)", .Height = 16})
        Dim viewer As New Panel With {.Dock = DockStyle.Right, .Width = 260}
        viewer.Controls.Add(lblViewer)
        viewer.Controls.Add(lblFlags)
        Controls.Add(left)
        Controls.Add(viewer)
        Controls.Add(CreateIoGroup())
        AddHandler pnlPath.Paint, AddressOf pnlPath_Paint
        AddHandler nudScale.ValueChanged, Sub() UpdateChartFeeder()
        ResetListValues()
    End Sub

    Protected Overrides ReadOnly Property QueryNames As String()
        Get
            Return {"MM", "EO", "FS", "FF", "D", "DO", "AI", "PI"}
        End Get
    End Property

    Protected Overrides Sub ShowValues(ByVal name As String, ByVal values As List(Of Integer?))
        If ShowIoValues(name, values) Then Return
        Select Case name
            Case "MM"
                If values.Count >= 2 Then position = New Point(values(0).GetValueOrDefault(), values(1).GetValueOrDefault())
            Case "EO"
                ' Roll, pitch and yaw in thousandths of a degree, as FlowSensorViewer.Rotate takes them.
                If values.Count >= 3 Then
                    lblViewer.Text = String.Format("3D view (not built)" & vbNewLine & "Roll {0}°" & vbNewLine & "Pitch {1}°" & vbNewLine & "Yaw {2}°",
                                                   values(0) / 1000, values(1) / 1000, values(2) / 1000)
                End If
            Case "FS"
                statusFlags = String.Join(":", values)
            Case "FF"
                faultFlags = String.Join(":", values)
        End Select
        lblFlags.Text = String.Format("Status Flags: {0}" & vbNewLine & "Fault Flags: {1}", statusFlags, faultFlags)
    End Sub

    ''' <summary>
    ''' The path gets the last position at the collect rate.
    ''' </summary>
    Protected Overrides Sub Collect()
        If position.HasValue Then
            path.Add(position.Value)
            pnlPath.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Draws the path with the origin in the middle, y upwards, the last position as a dot.
    ''' </summary>
    Private Sub pnlPath_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim scale = CSng(nudScale.Value)
        Dim centre As New PointF(pnlPath.Width / 2.0F, pnlPath.Height / 2.0F)
        Dim points = path.Select(Function(p) New PointF(centre.X + p.X / scale, centre.Y - p.Y / scale)).ToArray()
        e.Graphics.DrawLine(Pens.LightGray, 0, centre.Y, pnlPath.Width, centre.Y)
        e.Graphics.DrawLine(Pens.LightGray, centre.X, 0, centre.X, pnlPath.Height)
        If points.Length > 1 Then e.Graphics.DrawLines(Pens.Brown, points)
        If points.Length > 0 Then e.Graphics.FillEllipse(Brushes.Red, points.Last.X - 4, points.Last.Y - 4, 8, 8)
    End Sub

    Public Overrides Sub SetChartCongiguration(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig)
        position = Nothing
        path = New SlidingBuffer(Of Point)(600)
        pnlPath.Invalidate()
    End Sub

    Public Overrides Sub UpdateChartFeeder()
        pnlPath.Invalidate()
    End Sub

    Public Overrides Sub ResetListValues()
        MyBase.ResetListValues()
        lblViewer.Text = "3D view (not built)"
        statusFlags = ""
        faultFlags = ""
        lblFlags.Text = ""
    End Sub

    Public Overrides Sub SaveSettings()
        My.Settings.FlowPathScale = CInt(nudScale.Value)
    End Sub

    Public Overrides Sub LoadSettings()
        nudScale.Value = My.Settings.FlowPathScale
    End Sub

    Private Class DoubleBufferedPanel
        Inherits Panel
        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub
    End Class
End Class
