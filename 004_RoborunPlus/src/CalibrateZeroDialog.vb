Public Class CalibrateZeroDialog
    Public Sub New(ByVal title As String, ByVal message As String)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = title
        Label1.Text = message
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Continue is also the form's AcceptButton, so pressing Enter reaches here too and the
        ' caller sees OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
