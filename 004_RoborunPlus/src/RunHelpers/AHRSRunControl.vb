''' <summary>
''' The AHRS tab of the flow sensors: the orientation (EO) as roll, pitch and yaw in degrees.
''' </summary>
Public Class AHRSRunControl
    Inherits RunControlBase

    Private ReadOnly lblAngles As New Label With {.Dock = DockStyle.Fill, .Font = New Font("Microsoft Sans Serif", 20), .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Controls.Add(lblAngles)
        ResetListValues()
    End Sub

    Protected Overrides ReadOnly Property QueryNames As String()
        Get
            Return {"EO"}
        End Get
    End Property

    Protected Overrides Sub ShowValues(ByVal name As String, ByVal values As List(Of Integer?))
        ' Thousandths of a degree.
        If values.Count >= 3 Then ShowAngles(values(0) / 1000, values(1) / 1000, values(2) / 1000)
    End Sub

    Private Sub ShowAngles(ByVal roll As String, ByVal pitch As String, ByVal yaw As String)
        lblAngles.Text = String.Format("Roll: {0}°" & vbNewLine & "Pitch: {1}°" & vbNewLine & "Yaw: {2}°", roll, pitch, yaw)
    End Sub

    Public Overrides Sub ResetListValues()
        ShowAngles("", "", "")
    End Sub
End Class
