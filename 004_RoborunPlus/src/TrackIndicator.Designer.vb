<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrackIndicator
    Inherits System.Windows.Forms.Control

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.drawTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'drawTimer
        '
        Me.drawTimer.Enabled = True
        Me.drawTimer.Interval = 50
        '
        'TrackIndicator
        '
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents drawTimer As System.Windows.Forms.Timer

End Class
