Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers

''' <summary>
''' Sensor calibration: sends the commands the user types to the sensor and shows the replies
''' Roborun collects in ResponseList. OK passes the replies to Listener, so the configuration
''' tree takes the calibrated values.
''' </summary>
Public Class SensorCalibrationForm
    Inherits Form

    Private txtCommand As New TextBox
    Private WithEvents btnSend As New Button
    Private lstResponses As New ListBox
    Private WithEvents btnOK As New Button
    Private btnCancel As New Button
    ''' <summary>
    ''' Polls ResponseList every 200 ms; a Windows Forms timer ticks on the UI thread, so the
    ''' ListBox is updated directly.
    ''' </summary>
    Private WithEvents tmrRefresh As New Timer With {.Interval = 200}

    Public Property Device As RoboRunDevice
    Public Property ResponseList As List(Of String)
    Public Property Listener As TreeCommandListener

    Public Sub New()
        Text = "Sensor Calibration"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(360, 280)

        txtCommand.SetBounds(12, 12, 254, 22)
        btnSend.SetBounds(274, 10, 74, 26)
        btnSend.Text = "Send"
        lstResponses.SetBounds(12, 44, 336, 186)
        btnOK.SetBounds(192, 242, 75, 26)
        btnOK.Text = "OK"
        btnCancel.SetBounds(273, 242, 75, 26)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        ' No AcceptButton is set, so Enter neither sends a command nor confirms the dialog.
        CancelButton = btnCancel
        Controls.AddRange(New Control() {txtCommand, btnSend, lstResponses, btnOK, btnCancel})
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        ' The poll runs only while the dialog is on screen: it starts here and stops in
        ' OnFormClosed.
        tmrRefresh.Start()
        MyBase.OnShown(e)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        tmrRefresh.Stop()
        MyBase.OnFormClosed(e)
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        ' Blank input is not sent, and the text stays in the box, so the same command can be sent
        ' again.
        If Device IsNot Nothing AndAlso txtCommand.Text.Trim <> "" Then Device.SendCommand(txtCommand.Text.Trim)
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrRefresh.Tick
        ' The list is rebuilt only when the counts differ: with 3 lines shown and 5 in
        ' ResponseList, all 5 are reloaded; a change that keeps the count is not shown.
        If ResponseList Is Nothing OrElse ResponseList.Count = lstResponses.Items.Count Then Return
        lstResponses.Items.Clear()
        lstResponses.Items.AddRange(ResponseList.ToArray())
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If ResponseList IsNot Nothing AndAlso Listener IsNot Nothing Then
            For Each line As String In ResponseList
                ' Each collected reply goes through the tree listener as if it had come from the
                ' device, so the calibrated values reach the configuration tree; Cancel closes
                ' without this step.
                Listener.ProcessCommand(line, False)
            Next
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
