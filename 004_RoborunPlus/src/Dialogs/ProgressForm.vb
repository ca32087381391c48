''' <summary>
''' Progress of a load, save or download. Roborun's PerformOperation sets Caption, Progress and
''' Worker, starts the worker and shows this modally; RunWorkerCompleted sets DialogResult,
''' ErrorMessage and hides it. Cancel only asks the worker to stop.
''' </summary>
Public Class ProgressForm
    Inherits Form

    Private lblCaption As New Label
    Private barProgress As New ProgressBar
    Private WithEvents btnCancel As New Button

    Public Property Worker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' The error of the last operation, "" when it ended well or was cancelled.
    ''' </summary>
    Public Property ErrorMessage As String = ""

    Public Sub New()
        Text = My.Application.Info.Title
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ControlBox = False
        ShowInTaskbar = False
        ClientSize = New Size(380, 110)

        lblCaption.SetBounds(12, 10, 356, 22)
        barProgress.SetBounds(12, 38, 356, 22)
        barProgress.Minimum = 0
        barProgress.Maximum = 100
        btnCancel.SetBounds(288, 72, 80, 26)
        btnCancel.Text = "Cancel"
        Controls.AddRange(New Control() {lblCaption, barProgress, btnCancel})
    End Sub

    Public Property Caption As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Percent done, 0 to 100.
    ''' </summary>
    Public Property Progress As Integer
        Get
            Return barProgress.Value
        End Get
        Set(ByVal value As Integer)
            barProgress.Value = value
        End Set
    End Property

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        ' The same form serves every operation (Shown comes only once), so Cancel is enabled
        ' again each time it shows.
        If Visible Then btnCancel.Enabled = True
        MyBase.OnVisibleChanged(e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' The worker sees CancellationPending between its commands and ends with e.Cancel, which
        ' closes this form with Cancel through RunWorkerCompleted.
        If Worker IsNot Nothing AndAlso Worker.IsBusy Then
            btnCancel.Enabled = False
            Worker.CancelAsync()
        End If
    End Sub
End Class
