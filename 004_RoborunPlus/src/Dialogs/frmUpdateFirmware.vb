Imports System.IO
Imports RoborunPlus.DeviceHelpers

''' <summary>
''' Firmware update over the serial port. Roborun releases the port before showing this; the
''' firmware file goes to the sensor by XMODEM-1K through the serial and XMODEM libraries
''' (wsc32 / xym32 modules), on a background worker that logs each step.
''' </summary>
Public Class frmUpdateFirmware
    Inherits Form

    Private ddlPort As New ComboBox
    Private txtFilePath As New TextBox
    Private WithEvents btnBrowse As New Button
    Private txtLog As New TextBox
    Private barProgress As New ProgressBar
    Private WithEvents btnProgram As New Button
    Private WithEvents btnCancel As New Button
    Private dlgSelectFile As New OpenFileDialog With {.Filter = "Firmware files (*.hex)|*.hex|All files (*.*)|*.*"}
    ''' <summary>
    ''' DoWork reports log text and percentages through this worker, and Cancel stops the transfer
    ''' between driver steps.
    ''' </summary>
    Private WithEvents worker As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}

    Public Property RoborunForm As Roborun

    Public Sub New()
        Text = "Update Sensor Firmware"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(480, 330)

        Controls.Add(New Label With {.Text = "Port:", .AutoSize = True, .Location = New Point(12, 15)})
        ddlPort.SetBounds(80, 12, 150, 22)
        ddlPort.DropDownStyle = ComboBoxStyle.DropDownList
        Controls.Add(New Label With {.Text = "File:", .AutoSize = True, .Location = New Point(12, 45)})
        txtFilePath.SetBounds(80, 42, 300, 22)
        btnBrowse.SetBounds(388, 40, 80, 26)
        btnBrowse.Text = "Browse..."
        txtLog.SetBounds(12, 74, 456, 178)
        txtLog.Multiline = True
        txtLog.ReadOnly = True
        txtLog.ScrollBars = ScrollBars.Vertical
        barProgress.SetBounds(12, 260, 456, 20)
        btnProgram.SetBounds(302, 292, 80, 26)
        btnProgram.Text = "Program"
        btnCancel.SetBounds(388, 292, 80, 26)
        btnCancel.Text = "Close"
        Controls.AddRange(New Control() {ddlPort, txtFilePath, btnBrowse, txtLog, barProgress, btnProgram, btnCancel})
    End Sub

    Private Sub frmUpdateFirmware_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Roborun has already closed its port, so the port is chosen here; the first one is the
        ' default.
        For Each portName As String In DeviceHelper.SerialPortNames
            ddlPort.Items.Add(portName)
        Next
        ' With no ports the list stays empty and btnProgram_Click refuses to start.
        If ddlPort.Items.Count > 0 Then ddlPort.SelectedIndex = 0
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        If dlgSelectFile.ShowDialog(Me) = DialogResult.OK Then txtFilePath.Text = dlgSelectFile.FileName
    End Sub

    Private Sub btnProgram_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProgram.Click
        If ddlPort.SelectedItem Is Nothing Then
            MsgBox("No serial port available.")
            Exit Sub
        End If
        If Not File.Exists(txtFilePath.Text.Trim) Then
            MsgBox("Select the firmware file first.")
            Exit Sub
        End If
        If MsgBox("This operation can't be undone. Do you wish to continue?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        txtLog.Clear()
        barProgress.Value = 0
        EnableControls(False)
        ' The worker gets a two-element array, port name then file path; the controls stay
        ' disabled until RunWorkerCompleted enables them again.
        worker.RunWorkerAsync(New String() {ddlPort.SelectedItem.ToString, txtFilePath.Text.Trim})
    End Sub

    Private Sub EnableControls(ByVal enabled As Boolean)
        ddlPort.Enabled = enabled
        txtFilePath.Enabled = enabled
        btnBrowse.Enabled = enabled
        btnProgram.Enabled = enabled
        ' btnCancel reads Close when idle and Cancel while a transfer runs; btnCancel_Click tells
        ' the two cases apart by IsBusy, not by this caption.
        btnCancel.Text = If(enabled, "Close", "Cancel")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' During a transfer this only requests a stop; the form stays open until the worker ends
        ' and the log reports the cancellation.
        If worker.IsBusy Then
            worker.CancelAsync()
        Else
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' The libraries number ports from 0 (COM1 is 0); other names (e.g. /dev/ttyS0) use their
    ''' trailing number as is.
    ''' </summary>
    Private Shared Function GetPortNumber(ByVal portName As String) As Integer
        ' Collects the trailing digits: "COM3" gives "3" and so port 2. A name that ends without a
        ' digit gives 0, and a bare "COM" therefore becomes -1.
        Dim digits As String = New String(portName.Reverse().TakeWhile(Function(c) Char.IsDigit(c)).Reverse().ToArray())
        Dim number As Integer = If(digits = "", 0, CInt(digits))
        If portName.StartsWith("COM", StringComparison.OrdinalIgnoreCase) Then number -= 1
        Return number
    End Function

    Private Shared Sub Check(ByVal result As Integer, ByVal operation As String)
        ' Any negative library return becomes an IOException, which ends DoWork and reaches
        ' RunWorkerCompleted as e.Error.
        If result < 0 Then Throw New IOException(operation & " failed, error " & result)
    End Sub

    Private Sub worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles worker.DoWork
        Dim args As String() = e.Argument
        Dim port As Integer = GetPortNumber(args(0))
        Dim fileSize As Long = New FileInfo(args(1)).Length
        worker.ReportProgress(0, "Opening " & args(0) & " (port " & port & ")" & vbCrLf)
        ' SioReset runs before the outer Try, so SioDone is not called if SioReset fails; once it
        ' succeeds, SioDone runs on every exit path.
        Check(SioReset(port, 1024, 1024), "SioReset")
        Try
            Check(SioBaud(port, WSC_Baud115200), "SioBaud")
            Check(SioParms(port, WSC_NoParity, WSC_OneStopBit, WSC_WordLength8), "SioParms")
            Check(xyAcquire(port, port), "xyAcquire")
            ' xyRelease in the inner Finally runs before SioDone in the outer one, so the transfer
            ' is released before the port.
            Try
                worker.ReportProgress(0, "Sending " & args(1) & " (" & fileSize & " bytes)" & vbCrLf)
                Check(xyStartTx(port, args(1), 1, 0), "xyStartTx")
                ' xyDriver runs the transfer a step at a time; it returns XY_IDLE when done.
                Dim state As Integer
                Do
                    If worker.CancellationPending Then
                        ' After xyAbort, e.Cancel makes RunWorkerCompleted see Cancelled, and the
                        ' final error-code check below is skipped.
                        xyAbort(port)
                        e.Cancel = True
                        Exit Do
                    End If
                    state = xyDriver(port)
                    Check(state, "xyDriver")
                    ' Progress compares packets times 1024 bytes with the file size, capped at
                    ' 100, and the divisor is at least 1 for a zero-length file: packet 3 of a
                    ' 5000-byte file gives 3072 bytes and 100*3072\5000 = 61.
                    Dim sent As Long = CLng(xyGetParameter(port, XY_GET_PACKET)) * 1024
                    worker.ReportProgress(CInt(Math.Min(100, 100 * sent \ Math.Max(1, fileSize))))
                Loop While state <> XY_IDLE
                ' Once the driver reaches XY_IDLE, the transfer's own error code is checked, so a
                ' negative code still fails the operation.
                If Not e.Cancel Then Check(xyGetParameter(port, XY_GET_ERROR_CODE), "XMODEM transfer")
            Finally
                xyRelease()
            End Try
        Finally
            SioDone(port)
        End Try
    End Sub

    Private Sub worker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles worker.ProgressChanged
        ' Only positive percentages move the bar, so the 0 reports that carry log text do not
        ' reset it; reports with only a percentage have no UserState and add no log text.
        If e.ProgressPercentage > 0 Then barProgress.Value = e.ProgressPercentage
        If TypeOf e.UserState Is String Then txtLog.AppendText(e.UserState.ToString)
    End Sub

    Private Sub worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles worker.RunWorkerCompleted
        ' Controls are enabled again on every outcome, which also restores the Close caption.
        EnableControls(True)
        If e.Cancelled Then
            txtLog.AppendText("Firmware update was canceled." & vbCrLf)
        ElseIf e.Error IsNot Nothing Then
            txtLog.AppendText("Error: " & e.Error.GetType().Name & ": " & e.Error.Message & vbCrLf)
            ' An error is logged with its exception type and also shown in a message box;
            ' cancellation and success are only logged.
            MsgBox("Error occured: " & vbCrLf & e.Error.Message)
        Else
            txtLog.AppendText("Firmware update completed." & vbCrLf)
        End If
    End Sub
End Class
