Imports System.IO

Public Class frmUpdateLogic

    Private _roborunForm As Roborun = Nothing
    Private _isRunning As Boolean = False ' Running state of uploader utility
    Private _isRunningLock As New Object ' Lock variable  - use to set true / false for _isRunning variable
    Private _filePrefix As String = "" ' Prefix of the desired selected file
    Private _errorMessage As String = "" ' Error message when user tries to browse other files than selected desired one
    Private utilityPath As String = "" ' The file path to the utility process we use to download the file to the motor controller
    Private utilityArgs As String = "" ' The arguments to pass to the uploader utility.
    Private _devicePortName As String ' The COM port name the MotorController is binded
    Private _num As Integer = 1 ' Second number required by logic uploader. We use '1' by default.
    Private WithEvents myProcess As New Process() ' Process object for logic uploader

    Public Property RoborunForm() As Roborun
        Get
            Return _roborunForm
        End Get
        Set(ByVal value As Roborun)
            _roborunForm = value
        End Set
    End Property

    ''' <summary>
    ''' Written from the worker thread and read from the UI thread, hence the lock.
    ''' </summary>
    Public Property IsRunning() As Boolean
        Get
            SyncLock _isRunningLock
                Return _isRunning
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock _isRunningLock
                _isRunning = value
            End SyncLock
        End Set
    End Property


    Public Property FilePrefix() As String
        Get
            Return _filePrefix
        End Get
        Set(ByVal value As String)
            _filePrefix = value
        End Set
    End Property

    Public Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
        Set(ByVal value As String)
            _errorMessage = value
        End Set
    End Property

    Public Property DevicePortName() As String
        Get
            Return _devicePortName
        End Get
        Set(ByVal value As String)
            _devicePortName = value
        End Set
    End Property

    Public Property Num() As Integer
        Get
            Return _num
        End Get
        Set(ByVal value As Integer)
            _num = value
        End Set
    End Property

    Private Sub frmUpdateLogic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Displays "select file" dialogbox. Returns false if user cancel the process.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectFile() As Boolean
        If dlgSelectFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim fileInf As New FileInfo(dlgSelectFile.FileName)
            ' Only the file name is checked, not the folder, and case is ignored.
            If Not fileInf.Name.StartsWith(Me.FilePrefix, StringComparison.OrdinalIgnoreCase) Then
                ' The path is cleared on rejection, so Program will ask for a file again.
                Me.txtFilePath.Text = ""
                Me.txtFilePath.Refresh()
                MsgBox(Me.ErrorMessage)
                Return False
            Else
                Me.txtFilePath.Text = dlgSelectFile.FileName
                Me.txtFilePath.Refresh()
                Return True
            End If
        Else
            Return False
        End If

    End Function

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If SelectFile() Then
            Me.txtFilePath.Focus()
            Me.txtFilePath.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables controls when logic update process is running / finished
    ''' </summary>
    ''' <param name="enabled">Sets enable or disable state of the controls</param>
    ''' <remarks></remarks>
    Private Sub EnableControls(ByVal enabled As Boolean)
        grpLogicFile.Enabled = enabled
        btnProgram.Enabled = enabled
        If enabled Then
            btnCancel.Text = "Close"
        Else
            btnCancel.Text = "Cancel"
        End If
    End Sub

    Private Sub btnProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgram.Click

        ' "%ApplicationPath%" in the setting is replaced by the folder of the running executable.
        Dim info As New IO.FileInfo(Application.ExecutablePath)
        ' Check if logic uploader is exists
        utilityPath = My.Settings.LogicUtilityPath.Replace("%ApplicationPath%", info.DirectoryName)

        If Not IO.File.Exists(utilityPath) Then
            MsgBox("The utility not found:" & vbCrLf & utilityPath)
            Exit Sub
        End If

        ' Check if a file selected by user
        Dim noFileSelected As Boolean = System.String.IsNullOrEmpty(txtFilePath.Text.Trim())
        If noFileSelected = True Then
            If SelectFile() = False Then ' User canceled select file process
                Exit Sub
            Else
                ' file selection is complete
            End If
        Else
            ' user chose a file previously
        End If

        If MsgBox("This operation can't be undone. Do you wish to continue?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' DevicePortName must begin with a three-character prefix such as "COM". For example,
        ' "COM12" gives "12".
        Dim Port As String = DevicePortName.Substring(3) ' Get COM port number
        utilityArgs = My.Settings.LogicUtilityArgs.Replace("%Port%", Port)
        utilityArgs = utilityArgs.Replace("%Num%", Me.Num.ToString())
        ' The file path is substituted last, so a path containing "%Port%" or "%Num%" is left as
        ' typed.
        utilityArgs = utilityArgs.Replace("%File%", txtFilePath.Text)

        txtLog.Clear()
        EnableControls(False)

        ' RunWorkerAsync throws if the worker is already busy. EnableControls(False) above has
        ' disabled Program, so it cannot be clicked twice.
        worker.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' User wants to cancel logic update process or simply close the update window.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If IsRunning Then
            ' The process is running and user wants to cancel it.
            If MsgBox("Are you sure to cancel the update process?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Disabled while messages are pumped below, so a second click cannot start another
            ' cancel.
            btnCancel.Enabled = False
            worker.CancelAsync()
            ' The wait must pump messages. The worker's completion is posted back to this UI
            ' thread, so IsBusy stays true until that message is handled, and a plain loop would
            ' never end.
            While worker.IsBusy
                Application.DoEvents()
            End While
            btnCancel.Enabled = True
        Else
            ' When nothing is running, the button just closes the dialog with a Cancel result.
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Appends given text to the utility log area. Used by DisplayLog method.
    ''' </summary>
    ''' <param name="text"></param>
    ''' <remarks></remarks>
    Private Sub UpdateToLog(ByVal text As String)
        ' Append text to the end of the log
        txtLog.AppendText(text)

        ' Select the text after the text box
        Me.txtLog.Select(Me.txtLog.TextLength, 0)

        ' scroll the text box to caret
        Me.txtLog.ScrollToCaret()
    End Sub

    Private Sub ReportLog(ByVal percent As Integer, ByVal message As String)
        ' ReportProgress needs WorkerReportsProgress set to True, as the designer does. It raises
        ' ProgressChanged on the UI thread. Percent is always 0; only the message is used.
        worker.ReportProgress(percent, message)
    End Sub

    ''' <summary>
    ''' Background worker. Executes the logic uploader utility with specified parameters and waits until it is completed.
    ''' Creates log from stdout of the process.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub worker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles worker.DoWork

        ' Set on the worker thread, so it becomes true only once DoWork starts, not at
        ' RunWorkerAsync.
        IsRunning = True
        ReportLog(0, "Starting " & utilityPath & " " & utilityArgs & vbCrLf)
        myProcess = New Process()
        myProcess.StartInfo.FileName = utilityPath
        myProcess.StartInfo.Arguments = utilityArgs
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.CreateNoWindow = True
        myProcess.StartInfo.RedirectStandardOutput = True
        ' DisplayLog runs on a thread-pool thread, so output goes through ReportLog instead of
        ' touching txtLog directly.
        AddHandler myProcess.OutputDataReceived, AddressOf DisplayLog
        myProcess.Start()
        System.Threading.Thread.Sleep(20)

        ' Asynchronous reading is allowed only after Start and only with RedirectStandardOutput
        ' set to True.
        myProcess.BeginOutputReadLine()

        ' Wait until process is done
        While Not myProcess.HasExited
            ' Cancellation is polled every 50 ms and only while the utility is alive. A run that
            ' exits first completes normally.
            If worker.CancellationPending = True Then
                myProcess.Kill()
                ReportLog(0, vbCrLf & "Utility terminated by user." & vbCrLf)
                myProcess.Close()
                ' Makes e.Cancelled true in RunWorkerCompleted, which shows the cancel message.
                e.Cancel = True
                Exit Sub
            End If
            System.Threading.Thread.Sleep(50)
        End While

        ' The utility may exit before its last lines are read: WaitForExit also waits for the output to end.
        myProcess.WaitForExit()
        myProcess.Close()
        System.Threading.Thread.Sleep(100)

    End Sub

    ''' <summary>
    ''' Handler method of OutputDataReceived event of Logic uploader utility.
    ''' Display process output on log window.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DisplayLog(ByVal sender As Object, ByVal e As DataReceivedEventArgs)

        ' Display output text on the log area
        If Not String.IsNullOrEmpty(e.Data) Then
            ' A null Data marks the end of the stream. Empty lines are dropped as well.
            ReportLog(0, e.Data & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Handles background worker's progress event. Writes its UserState variable to the Log TextBox.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub worker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles worker.ProgressChanged
        ' Get data from user state object
        If TypeOf e.UserState Is String Then
            ' Only string states are logged; anything else is ignored.
            UpdateToLog(e.UserState.ToString())
        End If

    End Sub

    ''' <summary>
    ''' Update has been completed. Checks for cancel/error events of background worker.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub worker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles worker.RunWorkerCompleted
        ' Controls come back whether the run succeeded, failed or was cancelled.
        EnableControls(True)

        If e.Cancelled Then
            MsgBox("Logic update was canceled.")
        ElseIf Not e.Error Is Nothing Then
            MsgBox("Error occured: " & vbCrLf + e.Error.Message)
        Else
            ' Finished successfully
        End If

        ' Cleared on the UI thread only after completion, so Cancel acts as Close again.
        IsRunning = False
        btnCancel.Enabled = True

    End Sub

End Class
