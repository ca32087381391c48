' Connects the Roborun form's buttons, text boxes, timers, tree views and script editor to the
' attached device, mostly by sending it text commands through the shared device object. Profiles
' are saved to and loaded from XML by serializing a DeviceProfile built from the two configuration
' trees. I/O labels live in the TreeAliases dictionary under keys such as "<board>/DIn3":
' GetAliasesTree reads them from treeControlBoard and LoadAliases writes them back, and both lock
' lkLoadAliases. Firmware and logic updates set isUpdatingFirmware, disconnect the device, show a
' modal updater and then reconnect. Script downloads hand a command list to PerformOperation,
' which runs workerDownloadCode and waits for each command to be acknowledged.
Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Xsl
Imports System.Xaml

Imports Evrelio
Imports Evrelio.Pinout
Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers
Imports RoborunPlus.TreeHelpers.Controls
Imports RoborunPlus.ScriptAutocomplete

Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Lists

Partial Public Class Roborun
    Inherits System.Windows.Forms.Form
    Implements IRangeEditorSupport

    ''' <summary>
    ''' Collects the current labels into TreeAliases and clears their changed marks before the
    ''' dialog opens, so labels edited in the tree are current when saving.
    ''' </summary>
    Private Sub btnSaveToDisk_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveToDisk.Click
        TreeAliases = GetAliasesTree(True)
        LoadAliases()

        Dim res = dlgSaveProfile.ShowDialog(Me)
        If res = Windows.Forms.DialogResult.OK Then
            Try
                Dim profile As New DeviceProfile
                ' Offline there is no device to read, so the firmware ID comes from the power
                ' board list; online it comes from the displayed label with firmwarePrefix
                ' removed, matched without regard to case.
                If chkWorkOffline.Checked Then
                    profile.FirmwareID = ddlPowerBoard.SelectedItem
                Else
                    profile.FirmwareID = lblFID.Text
                    If profile.FirmwareID.StartsWith(firmwarePrefix, StringComparison.CurrentCultureIgnoreCase) Then
                        profile.FirmwareID = profile.FirmwareID.Substring(firmwarePrefix.Length)
                    End If
                End If
                profile.ControlBoardTree = TreeHelper.GetDataTree(treeControlBoard)
                profile.PowerBoardTree = TreeHelper.GetDataTree(treePowerBoard)
                Dim ser As New XmlSerializer(profile.GetType)
                ' The writer is closed in the Finally block even when serialization fails; the
                ' outer Catch turns any error, including a bad path, into a message box.
                Dim OutFile As New System.IO.StreamWriter(dlgSaveProfile.FileName)
                Try
                    ser.Serialize(OutFile, profile)
                Finally
                    OutFile.Close()
                End Try
            Catch ex As Exception
                MsgBox("Unable to save profile." + vbCrLf + ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnLoadFromDisk_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadFromDisk.Click
        Dim res = dlgLoadProfile.ShowDialog(Me)
        If res = Windows.Forms.DialogResult.OK Then
            Try
                Dim profile As New DeviceProfile
                Dim reader As New XmlSerializer(profile.GetType)
                ' The file is opened with read sharing, so a profile another program has open for
                ' reading can still be loaded.
                Dim file As New System.IO.FileStream(dlgLoadProfile.FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim xmlSettings As New XmlReaderSettings
                ' DTDs are rejected and no external resources are resolved while the profile XML
                ' is read.
                xmlSettings.DtdProcessing = DtdProcessing.Prohibit
                xmlSettings.XmlResolver = Nothing
                Dim xmlFile As XmlReader = XmlReader.Create(file, xmlSettings)
                Try
                    profile = DirectCast(reader.Deserialize(xmlFile), DeviceProfile)
                Finally
                    file.Close()
                End Try

                ' The trees are filled only after deserialization succeeds; a failed read leaves
                ' both trees unchanged and goes straight to the message box.
                TreeHelper.UpdateTreeWithData(treeControlBoard, profile.ControlBoardTree)
                TreeHelper.UpdateTreeWithData(treePowerBoard, profile.PowerBoardTree)
                ' Reads the labels back out of the freshly loaded tree, marking them unchanged,
                ' and then rewrites the label nodes from the result.
                TreeAliases = GetAliasesTree(True)
                LoadAliases()
            Catch ex As Exception
                MsgBox("Unable to load profile." + vbCrLf + ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Toggles one output: a LED that is Off sends "!D1 &lt;bit&gt;", one that is On sends "!D0
    ''' &lt;bit&gt;", and any other state sends nothing. For bit 4 an Off LED sends "!D1 4".
    ''' </summary>
    Private Sub Leds_LedClick(sender As System.Object, e As System.EventArgs) Handles ctrlTrackSensorRun.LedClick, ctrlFlowSensorRun.LedClick
        Dim led As LedIndicator = sender
        If led.State = LedStates.Off Then
            device.SendCommand("!D1 " & led.BitNumber)
        ElseIf led.State = LedStates.On Then
            device.SendCommand("!D0 " & led.BitNumber)
        End If
    End Sub

    Private Sub SendButton_Click(sender As System.Object, e As System.EventArgs) Handles SendButton10.Click, SendButton8.Click, SendButton9.Click, SendButton7.Click, SendButton6.Click, SendButton5.Click, SendButton4.Click, SendButton3.Click, SendButton2.Click, SendButton1.Click
        Dim SendButton As Button = sender
        If SendButton Is Nothing Then Exit Sub
        ' Each send button carries its paired TextBox in Tag; a button with no TextBox in Tag does
        ' nothing.
        Dim TextBox As TextBox = SendButton.Tag
        If TextBox Is Nothing Then Exit Sub
        ' Blank or whitespace-only text sends nothing, but the box is still selected and focused
        ' so the user can type again at once.
        If TextBox.Text.Trim <> "" Then
            device.SendCommand(TextBox.Text.Trim())
        End If
        TextBox.SelectAll()
        TextBox.Focus()
    End Sub

    ''' <summary>
    ''' Pressing Enter in a command box acts like its send button: the trimmed text is sent and the
    ''' box is selected again.
    ''' </summary>
    Private Sub TxData_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxData10.KeyPress, TxData8.KeyPress, TxData9.KeyPress, TxData7.KeyPress, TxData6.KeyPress, TxData5.KeyPress, TxData4.KeyPress, TxData3.KeyPress, TxData2.KeyPress, TxData1.KeyPress
        If e.KeyChar = vbCr Then
            Dim TextBox As TextBox = sender
            If TextBox Is Nothing Then Exit Sub
            If TextBox.Text.Trim <> "" Then
                device.SendCommand(TextBox.Text.Trim())
            End If
            TextBox.SelectAll()
            TextBox.Focus()
            ' Marking the key handled stops the TextBox from processing the carriage return
            ' itself.
            e.Handled = True
        End If
    End Sub

    Private Sub StopButton_Click(sender As System.Object, e As System.EventArgs) Handles StopButton.Click
        device.SendCommand("#")
    End Sub

    ''' <summary>
    ''' Computed once and cached in the nullable field _isTestingEnvironment; later reads return the
    ''' cached value without checking the machine name again.
    ''' </summary>
    Public ReadOnly Property IsTestingEnvironment() As Boolean
        Get
            If IsNothing(_isTestingEnvironment) Then
                Me._isTestingEnvironment = My.Computer.Name.ToUpper = "Z580"
            End If

            Return Me._isTestingEnvironment.Value
        End Get
    End Property

    ''' <summary>
    ''' ShowDialog blocks until the updater closes, so the device stays disconnected for the whole
    ''' update and is reconnected only afterwards. isUpdatingFirmware is True for exactly that span.
    ''' </summary>
    Private Sub btnUpdateFirmware_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateFirmware.Click
        Dim frm As New frmUpdateFirmware
        frm.RoborunForm = Me
        isUpdatingFirmware = True
        device.Disconnect()
        frm.ShowDialog(Me)
        isUpdatingFirmware = False
        device.Connect()
    End Sub

    ''' <summary>
    ''' Asks the device for its UID up to five times, checking twice per attempt after 100 ms each,
    ''' so it gives up after about one second and returns 0.
    ''' </summary>
    Private Function GetUID() As Integer
        Dim attempts = 5 'Number of attempts to request the UID of the device.

        ' The reply is not read here: deviceUID is reset to 0 and then polled. DoEvents lets
        ' pending events run on this thread so that deviceUID can be set by the time it is checked
        ' again.
        deviceUID = 0
        For i = 1 To attempts
            device.SendCommand("?UID")
            Threading.Thread.Sleep(100)
            Application.DoEvents()
            If deviceUID <> 0 Then Return deviceUID
            Threading.Thread.Sleep(100)
            Application.DoEvents()
            If deviceUID <> 0 Then Return deviceUID
        Next i
        Return deviceUID
    End Function

    ''' <summary>
    ''' Finds the DFULoader utility, asks for confirmation, reads the UID, puts the device into DFU
    ''' mode and starts the loader with the UID and firmware ID as arguments.
    ''' </summary>
    Private Sub btnUpdateFirmwareUSB_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateFirmwareUSB.Click
        'First, get the location of the DFULoader...
        Dim fiMe As New FileInfo(Application.ExecutablePath)
        ' The setting may contain the placeholder %ApplicationPath%, which is replaced by the
        ' folder of the running executable.
        Dim DFULoaderFullPath As String = My.Settings.DFULoaderPath.Replace("%ApplicationPath%", fiMe.DirectoryName)
        If Not File.Exists(DFULoaderFullPath) Then
            MsgBox("The DFULoader utility not found:" + vbCrLf + DFULoaderFullPath)
            Exit Sub
        End If

        Dim res = MsgBox("The sensor will now restart in USB Device Firmware Updgrade (DFU) mode." + vbCrLf + _
            "The DFULoader utility will launch automatically to perform the update.", MsgBoxStyle.OkCancel)
        If res = MsgBoxResult.Cancel Then Exit Sub

        'First, query the UID.
        Dim uid = GetUID()

        device.SendCommand("%dfu 321654987")
        ' Waits half a second after the DFU command before the loader is started.
        Threading.Thread.Sleep(500)

        Dim proc As New Process
        proc.StartInfo.FileName = DFULoaderFullPath
        proc.StartInfo.Arguments = "-uid " & uid

        Dim fid As String = lblFID.Text
        ' The prefix is matched here with case, unlike the profile save. Spaces become underscores
        ' only when the prefix was found: a label of firmwarePrefix & "AB 2" gives "AB_2". If
        ' nothing remains, the -fid argument is left out.
        If fid.StartsWith(firmwarePrefix) Then fid = fid.Substring(firmwarePrefix.Length).Replace(" ", "_")
        If Not String.IsNullOrWhiteSpace(fid) Then
            proc.StartInfo.Arguments &= " -fid " & fid
        End If

        ' The loader runs directly as an executable, not through the shell, and keeps its own
        ' window.
        proc.StartInfo.UseShellExecute = False
        proc.StartInfo.CreateNoWindow = False
        proc.Start()
    End Sub

    ''' <summary>
    ''' Same sequence as btnUpdatePowerLogic_Click but with FilePrefix "C", Num 2 and the control
    ''' logic texts; only those values differ between the two handlers.
    ''' </summary>
    Private Sub btnUpdateControllerLogic_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateControllerLogic.Click
        Dim res = MsgBox("Make sure that the sensor is powered solely via the Power Control connection", MsgBoxStyle.OkCancel)
        If res = MsgBoxResult.Cancel Then Exit Sub

        ' Without an open port the updater has no port name to use, so the button is disabled and
        ' nothing else happens.
        If device.CurrentPort Is Nothing Then
            btnUpdateControllerLogic.Enabled = False
            MsgBox("Device not connected.")
            Exit Sub
        End If

        Dim frm As New frmUpdateLogic
        frm.RoborunForm = Me
        frm.Text = "Update Sensor Logic"
        frm.FilePrefix = "C"
        frm.ErrorMessage = "Invalid Control Logic update file."
        frm.DevicePortName = device.CurrentPort.PortName
        frm.Num = 2
        isUpdatingFirmware = True
        device.Disconnect()
        frm.ShowDialog(Me)
        isUpdatingFirmware = False
        device.Connect()

        ' After reconnecting, ESC plus carriage return is sent twice, 50 ms apart.
        Threading.Thread.Sleep(50)
        device.SendCommand(ChrW(27) + vbCr)
        Threading.Thread.Sleep(50)
        device.SendCommand(ChrW(27) + vbCr)
    End Sub

    ''' <summary>
    ''' Same sequence as the control logic update but with FilePrefix "P", Num 1 and the sensor
    ''' model logic texts.
    ''' </summary>
    Private Sub btnUpdatePowerLogic_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdatePowerLogic.Click
        Dim res = MsgBox("Make sure that the sensor is powered solely via the Power Control connection", MsgBoxStyle.OkCancel)
        If res = MsgBoxResult.Cancel Then Exit Sub

        If device.CurrentPort Is Nothing Then
            btnUpdatePowerLogic.Enabled = False
            MsgBox("Device not connected.")
            Exit Sub
        End If

        Dim frm As New frmUpdateLogic
        frm.RoborunForm = Me
        frm.Text = "Update Sensor Model Logic"
        frm.FilePrefix = "P"
        frm.ErrorMessage = "Invalid Sensor Model Logic update file."
        frm.DevicePortName = device.CurrentPort.PortName
        frm.Num = 1
        isUpdatingFirmware = True
        device.Disconnect()
        frm.ShowDialog(Me)
        isUpdatingFirmware = False
        device.Connect()

        Threading.Thread.Sleep(50)
        device.SendCommand(ChrW(27) + vbCr)
        Threading.Thread.Sleep(50)
        device.SendCommand(ChrW(27) + vbCr)
    End Sub

    ''' <summary>
    ''' Each tick polls the device with "?trn".
    ''' </summary>
    Private Sub timerCheckController_Tick(sender As System.Object, e As System.EventArgs) Handles timerCheckController.Tick
        device.SendCommand("?trn")
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then resets the application settings to their defaults, saves them
    ''' and reloads them with LoadSettings(False).
    ''' </summary>
    Private Sub btnRestore_Click(sender As System.Object, e As System.EventArgs)
        Dim result As MsgBoxResult = MsgBox("This will reset the program settings." + vbCrLf + _
               "Do you wish to continue?", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            My.Settings.Reset()
            My.Settings.Save()
            LoadSettings(False)
        End If
    End Sub

    ''' <summary>
    ''' Answers the range editor with every queued response of the requested kind: "AI" for analog
    ''' inputs and "PI" for pulse inputs. Those responses are removed from the device queue as they
    ''' are read.
    ''' </summary>
    Public Function GetLiveInput(rangeEditorType As RangeEditorType) As String() Implements IRangeEditorSupport.GetLiveInput
        Dim responses() As String

        Select Case (rangeEditorType)
            Case RangeEditorType.AnalogInput
                responses = device.PopAllCommandsAndClear("AI")
            Case RangeEditorType.PulseInput
                responses = device.PopAllCommandsAndClear("PI")
            ' Only the two known editor types are accepted; any other value throws
            ' ArgumentException.
            Case Else
                Throw New ArgumentException("Invalid range editor type.")
        End Select

        Return responses
    End Function

    ''' <summary>
    ''' Lets the range editor send raw commands through this form's device connection.
    ''' </summary>
    Public Sub SendCommand(ByVal command As String) Implements IRangeEditorSupport.SendCommand
        device.SendCommand(command)
    End Sub

    Private Sub btnEmergencyStop_Click(sender As System.Object, e As System.EventArgs) Handles btnEmergencyStop.Click

        ' The button's ImageKey is its only state. "Ready" means the drive is enabled, so a click
        ' sends "!EX" and switches to "Stopped"; any other key sends "!MG" after the user
        ' confirms, then returns to "Ready".
        If btnEmergencyStop.ImageKey = "Ready" Then
            Me.device.SendCommand("!EX")
            btnEmergencyStop.ImageKey = "Stopped"
        Else
            ' Warn the user and verify before enabling the drive.
            Dim res As MsgBoxResult = MsgBox("Make sure that you have eliminated any fault condition. Continue?", MsgBoxStyle.YesNo)
            If res = MsgBoxResult.Yes Then
                Me.device.SendCommand("!MG")
                btnEmergencyStop.ImageKey = "Ready"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the current board's I/O labels, sends the factory reset command, resets the
    ''' application settings and then reinitializes the board.
    ''' </summary>
    Private Sub btnRestoreFactoryDefaults_Click(sender As Object, e As EventArgs) Handles btnRestoreFactoryDefaults.Click
        Dim result As MsgBoxResult = MsgBox("This will restore the factory default configuration, reset the Roborun configuration trees, and clear your I/O label definitions.", MsgBoxStyle.OkCancel)
        If result <> MsgBoxResult.Ok Then Exit Sub

        Dim prefix = ControlBoardType + "/"
        ' Loops over a copy of the keys, because assigning entries during direct enumeration of
        ' the dictionary would throw. Only keys under the current board's prefix are blanked,
        ' matched without regard to case, so labels for other boards are kept.
        For Each alias_key In TreeAliases.Keys.OfType(Of String)().ToList()
            If alias_key.StartsWith(prefix, StringComparison.CurrentCultureIgnoreCase) Then
                TreeAliases(alias_key) = ""
            End If
        Next
        LoadAliases()

        ' Waits 50 ms after the reset command before the settings are reset.
        device.SendCommand("%eerst 321654987")
        Threading.Thread.Sleep(50)

        My.Settings.Reset()
        My.Settings.Save()
        LoadSettings(True)

        ' Offline, the board is set again from the power board list with an unknown control board.
        ' Online, the device is disconnected and reconnected with isUpdatingFirmware raised around
        ' the disconnect.
        If chkWorkOffline.Checked Then
            SetBoard(DeviceHelper.UnknownBoard, ddlPowerBoard.SelectedItem, "", False)
        Else
            isUpdatingFirmware = True
            device.Disconnect()
            isUpdatingFirmware = False
            device.Connect()
        End If
    End Sub

    ''' <summary>
    ''' Returns a copy of TreeAliases with the current board's entries overwritten by the label text
    ''' in treeControlBoard; when markUnchanged is True those nodes also lose their changed mark.
    ''' </summary>
    Private Function GetAliasesTree(ByVal markUnchanged As Boolean) As Collections.Specialized.StringDictionary
        ' With no board or an unknown board, the tree is not read. The same TreeAliases instance
        ' is returned, not a copy, and no nodes are marked.
        If ControlBoardType Is Nothing OrElse ControlBoardType = DeviceHelper.UnknownBoard Then
            Return TreeAliases
        End If

        Dim stringTree As New Collections.Specialized.StringDictionary

        ' Entries for other boards are copied unchanged, so switching boards does not lose their
        ' labels.
        For Each key As String In TreeAliases.Keys
            stringTree(key) = TreeAliases(key)
        Next

        Dim prefix As String = ControlBoardType & "/"
        Dim ioType As String = ""
        Dim currentId As String = ""

        ' Shares lkLoadAliases with LoadAliases so the tree is never read and rewritten at the
        ' same time. Layout, painting and updates are suspended while the nodes are walked.
        SyncLock lkLoadAliases
            treeControlBoard.SuspendLayout()
            treeControlBoard.SuspendPaint()
            treeControlBoard.SuspendUpdate()
            For Each io As TreeNode In treeControlBoard.Nodes
                ioType = String.Empty
                ' Group names are trimmed and compared in lower case; groups other than the four
                ' I/O groups are skipped.
                Select Case io.Text.Trim.ToLower
                    Case "digital inputs"
                        ioType = "DIn"
                    Case "digital outputs"
                        ioType = "DOut"
                    Case "analog inputs"
                        ioType = "AIn"
                    Case "pulse inputs"
                        ioType = "PIn"
                End Select
                If (ioType <> String.Empty) Then
                    Dim size As Integer = io.Nodes.Count
                    ' Keys count from 1 while node indexes count from 0. Board "B" with three
                    ' digital inputs gives B/DIn1, B/DIn2 and B/DIn3 from nodes 0 to 2.
                    For i As Integer = 1 To size
                        currentId = prefix & ioType & i.ToString
                        stringTree(currentId) = TreeHelper.GetNodeStringValue(io.Nodes(i - 1))
                        If (markUnchanged) Then
                            TreeHelper.SetNodeChanged(io.Nodes(i - 1), False)
                        End If
                    Next
                End If
            Next
            treeControlBoard.ResumeLayout()
            treeControlBoard.ResumePaint()
            treeControlBoard.ResumeUpdate()
        End SyncLock

        Return stringTree
    End Function

    ''' <summary>
    ''' Writes TreeAliases into the label nodes of treeControlBoard using the same keys as
    ''' GetAliasesTree; a child with no stored label gets an empty string.
    ''' </summary>
    Private Sub LoadAliases()
        Dim aliases As Collections.Specialized.StringDictionary = TreeAliases
        Dim aliases_value As Collections.Specialized.StringCollection = Nothing
        ' When ControlBoardType is Nothing the prefix is just "/", so keys such as "/DIn1" are
        ' looked up.
        Dim prefix As String = ControlBoardType & "/"
        Dim ioType As String = ""
        Dim ioName As String = ""
        Dim currentId As String = ""

        SyncLock (lkLoadAliases)
            treeControlBoard.SuspendLayout()
            treeControlBoard.SuspendPaint()
            treeControlBoard.SuspendUpdate()
            For Each io As TreeNode In treeControlBoard.Nodes
                ioType = String.Empty
                Select Case (io.Text.Trim.ToLower())
                    Case "digital inputs"
                        ioType = "DIn"
                    Case "digital outputs"
                        ioType = "DOut"
                    Case "analog inputs"
                        ioType = "AIn"
                    Case "pulse inputs"
                        ioType = "PIn"
                End Select
                If (ioType <> String.Empty) Then
                    Dim currentValue As String
                    Dim size As Integer = io.Nodes.Count
                    For i As Integer = 1 To size
                        currentValue = ""
                        ioName = ioType + i.ToString
                        currentId = prefix + ioType + i.ToString
                        If (aliases.ContainsKey(currentId)) Then
                            currentValue = aliases(currentId)
                        End If
                        Dim ioNode As TreeNode = io.Nodes(i - 1)

                        ' A node that does not yet have a node control is turned into an editable
                        ' text field with an empty, argument-free command, and renamed after its
                        ' slot, for example "AIn2".
                        If Not TypeOf (ioNode.Control) Is INodeControl Then
                            Dim config As New NodeConfig
                            config.Command = New DeviceCommand
                            config.Command.CommandText = ""
                            config.Command.ArgumentType = DeviceCommandArgumentsType.None
                            config.ControlType = ControlType.StringTextBox
                            ioNode.Tag = config
                            ioNode.Control = New NodeStringTextBox()
                            ioNode.Text = ioName
                        End If

                        ' Sets the label text on every node, including ones that already had a
                        ' control, so stale labels are overwritten with the stored value or an
                        ' empty string.
                        TreeHelper.SetNodeText(ioNode, currentValue, False)
                    Next
                End If
            Next
            treeControlBoard.ResumeLayout()
            treeControlBoard.ResumePaint()
            treeControlBoard.ResumeUpdate()
        End SyncLock
    End Sub

    Private Sub btnViewPinout_Click(sender As System.Object, e As System.EventArgs) Handles btnViewPinout.Click

        ' A visible pinout window is restored if minimized and brought to the front instead of
        ' opening a second one.
        If Not frmPinout Is Nothing AndAlso frmPinout.Visible Then
            If (frmPinout.WindowState = FormWindowState.Minimized) Then
                frmPinout.WindowState = FormWindowState.Normal
            End If

            frmPinout.Activate()
        Else

            ' A new window is created only when the board configuration has a pinout form with its
            ' pinout set.
            If Not controlBoardConfig Is Nothing AndAlso Not controlBoardConfig.PinoutForm Is Nothing AndAlso controlBoardConfig.PinoutForm.IsPinoutSet Then
                frmPinout = controlBoardConfig.CreatePinoutForm()
                If Not frmPinout Is Nothing Then
                    ' Passes False so reading the labels does not clear the changed marks on the
                    ' tree nodes.
                    frmPinout.SetAliases(ControlBoardType, GetAliasesTree(False))
                    frmPinout.Show()
                End If
            Else
                If Not frmPinout Is Nothing AndAlso frmPinout.Visible Then
                    frmPinout.Close()
                    frmPinout = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends "?CL", waits 50 ms, then lets the user pick a node in dlgSelectNode. Returns -1 if the
    ''' dialog is not confirmed.
    ''' </summary>
    Private Function GetRemoteNode() As Integer
        ' Request the node list
        SendCommand("?CL")

        ' Wait 50msec
        Threading.Thread.Sleep(50)

        ' Show the form to select the node
        If dlgSelectNode.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return -1
        Else
            Return dlgSelectNode.SelectedNode
        End If

    End Function

    ''' <summary>
    ''' Builds the download list: a load command first, then the compiled commands from the editor.
    ''' An empty command list, or a cancelled node choice, downloads nothing.
    ''' </summary>
    Private Sub syntaxEditor_DeviceDownloadRequest(sender As Object, e As Evrelio.MicroBasic.DeviceDownloadRequestEventArgs) Handles syntaxEditor.DeviceDownloadRequest
        If e.Commands.Count = 0 Then
            Exit Sub
        End If

        Dim commands As New List(Of String)
        Dim text As String = "Downloading code to device..."
        Dim res As Windows.Forms.DialogResult
        If (e.IsRemoteUpdate) Then
            Dim nodeID As Integer = GetRemoteNode()
            If (nodeID < 0) Then Exit Sub

            ' A remote download addresses the load command to a node as "@" plus two hex digits;
            ' node 10 gives "@0A%SLD ...".
            commands.Add(String.Format("@{0:X2}%SLD 321654987", nodeID))
            text = String.Format("Downloading code to node {0:X2}...", nodeID)
        Else
            commands.Add("%SLD 321654987")
        End If

        commands.AddRange(e.Commands)
        ' The list is handed to workerDownloadCode through PerformOperation; any result other than
        ' OK is reported through ReportProgressError.
        res = PerformOperation(text, workerDownloadCode, commands)
        If res <> Windows.Forms.DialogResult.OK Then
            ReportProgressError("")
        End If

    End Sub

    ''' <summary>
    ''' Runs on the background worker. Each command is sent in turn and its acknowledgement is
    ''' awaited before the next one is sent; any error is raised as an exception.
    ''' </summary>
    Private Sub workerDownloadCode_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles workerDownloadCode.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = sender

        Dim commands As List(Of String) = e.Argument

        ' Sends the same command as the Stop button before the first command of the list is sent.
        SendCommand("!r 0")
        For i As Integer = 0 To commands.Count - 1
            If (CheckCancellation(worker, e)) Then
                Exit Sub
            End If

            ' Clears any old +/- replies first, so only the reply to this command is seen.
            device.PopAllCommandsAndClear(RoboRunDevice.PlusMinusResponse)
            device.SendCommand(commands(i))
            ' Checks for a reply every 10 ms for 301 checks, about three seconds, before the
            ' timeout exceptions below are thrown.
            For count As Integer = 0 To 300
                Threading.Thread.Sleep(10)
                Dim response As String = device.PopLastCommandAndClear(RoboRunDevice.PlusMinusResponse)

                ' The first command must be answered with "HLD". Every later line must be answered
                ' with "+", while "-" aborts the download at once.
                If (i = 0) Then
                    If (response = "HLD") Then
                        Exit For
                    End If

                    If count = 300 Then
                        Throw New Exception("Timeout error while entering receive mode. Download aborted")
                    End If

                Else
                    If response = "+" Then
                        Exit For
                    End If

                    If response = "-" Then
                        Throw New Exception("Script storage error. Download aborted")
                    End If

                    If count = 300 Then
                        Throw New Exception("Timeout error while loading script to sensor. Download aborted")
                    End If
                End If
            Next count

            ' Progress is the share of commands sent so far: with 4 commands, finishing the second
            ' reports 100 * 2 / 4 = 50.
            worker.ReportProgress(100 * (i + 1) / commands.Count)
        Next i

    End Sub

    ''' <summary>
    ''' Closing with unsaved script changes switches to the script tab and asks to save. If
    ''' ConfirmSave returns False, the form stays open.
    ''' </summary>
    Private Sub Roborun_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If syntaxEditor.HasChanged Then
            tabMain.SelectedTab = tpSyntax
            tpSyntax.Focus()
            If Not syntaxEditor.ConfirmSave Then
                e.Cancel = True
            End If

        End If

    End Sub

    Private Sub timerChangeList_Tick(sender As Object, e As EventArgs) Handles timerChangeList.Tick
        ' The timer fires once per enable, because it turns itself off first.
        timerChangeList.Enabled = False

        ' Nothing is pushed to the editor or saved while any of the config, command or value lists
        ' is empty.
        If (constantsList.ConfigList.List.Count > 0 AndAlso constantsList.CommandsList.List.Count > 0 AndAlso constantsList.ValuesList.List.Count > 0) Then
            ' I want to pass the entire constant list into the synatx editor.
            syntaxEditor.AddConstantList(Me.constantsList)
            My.Settings.ConstantsList = Me.constantsList.ToXmlString()
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Run, Stop and Restart send "!r", "!r 0" and "!r 2", then give focus back to the main tabs.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        device.SendCommand("!r")
        tabMain.Focus()
    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        device.SendCommand("!r 0")
        tabMain.Focus()
    End Sub

    Private Sub btnRestart_Click(sender As Object, e As EventArgs) Handles btnRestart.Click
        device.SendCommand("!r 2")
        tabMain.Focus()
    End Sub

    ''' <summary>
    ''' Downloads a script from a file: every line becomes one command, sent through the same worker
    ''' and acknowledgement checks as an editor download.
    ''' </summary>
    Private Sub btnUpdateScript_Click(sender As Object, e As EventArgs) Handles btnUpdateScript.Click
        Dim dlgLoad = New OpenFileDialog
        dlgLoad.Filter = "Hex Files (*.hex)|*.hex|All Files (*.*)|*.*"
        If dlgLoad.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim commands As New List(Of String)
        Dim fileLines() As String = IO.File.ReadAllLines(dlgLoad.FileName)
        Dim text = "Downloading code to device..."
        Dim res As Windows.Forms.DialogResult

        For Each line In fileLines
            commands.Add(line)
        Next line

        ' The load command must be first, because the worker expects "HLD" only in reply to the
        ' first command.
        commands.Insert(0, "%sld 321654987")
        ' isScriptUpdate is True only while PerformOperation runs and is reset as soon as it
        ' returns.
        isScriptUpdate = True
        SendCommand("!r 0")
        res = PerformOperation(text, workerDownloadCode, commands)
        isScriptUpdate = False
        If res <> Windows.Forms.DialogResult.OK Then
            ReportProgressError("")
        End If
    End Sub

    Private Sub btnSensorCalibration_Click(sender As Object, e As EventArgs)
        If device.CurrentPort Is Nothing Then
            MsgBox("Sensor is not connected.")
            Exit Sub
        End If

        ' Device discovery is suspended while the calibration dialog is open. The Finally block
        ' turns it back on, even when the early Exit Sub runs.
        Try
            device.SuspendDiscovery = True

            Dim frm As New SensorCalibrationForm
            frm.Device = device
            frm.ResponseList = lstSensorCalibration
            frm.Listener = leftTreeListener
            Dim dr = frm.ShowDialog(Me)
            If dr <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Finally
            device.SuspendDiscovery = False
        End Try
    End Sub

    ''' <summary>
    ''' After the user confirms the sensor is positioned, one command string is sent followed by a
    ''' 100 ms pause; cancelling sends nothing.
    ''' </summary>
    Private Sub btnCalibrateZero_Click(sender As Object, e As EventArgs) Handles btnCalibrateZero.Click
        If device.CurrentPort Is Nothing Then
            MsgBox("Sensor is not connected.")
            Exit Sub
        End If

        Dim frm As New CalibrateZeroDialog("Calibrate Zero", "Position the sensor away from any magnetic or ferrous material and press on Continue.")
        Dim dr = frm.ShowDialog(Me)
        If dr <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        device.SendCommand("%ZERO_%CLSAV")
        Threading.Thread.Sleep(100)
    End Sub

    ''' <summary>
    ''' Same flow as zero calibration, with the gyro command and instructions to keep the sensor
    ''' still.
    ''' </summary>
    Private Sub btnCalibrateGyroZero_Click(sender As Object, e As EventArgs) Handles btnCalibrateGyroZero.Click
        If device.CurrentPort Is Nothing Then
            MsgBox("Sensor is not connected.")
            Exit Sub
        End If

        Dim frm As New CalibrateZeroDialog("Calibrate Gyro Zero", "Keep the sensor totally immobile, then click on Continue. and keep the sensor immobile for 5 more seconds.")
        Dim dr = frm.ShowDialog(Me)
        If dr <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        device.SendCommand("%GZER_%CLSAV")
        Threading.Thread.Sleep(100)
    End Sub

    ''' <summary>
    ''' Asks the device for a script variable's value: "?MBV &lt;address&gt; &lt;length&gt;", or
    ''' "?MBB" for byte variables.
    ''' </summary>
    Private Sub syntaxEditor_VariableRequest(sender As Object, e As Evrelio.MicroBasic.VariableRequestEventArgs) Handles syntaxEditor.VariableRequest
        Dim cmd = "?MBV"
        If e.Variable.Type = Evrelio.MicroBasic.Compiler.Common.CompilerVariableType.Bytes Then cmd = "?MBB"
        ' Length is capped at 6: a 10-byte variable at address 12 sends "?MBV 12 6", or "?MBB 12
        ' 6" for a byte variable.
        Dim length = System.Math.Min(e.Variable.Length, 6)

        ' Only the latest request is held; a new request replaces the previous one.
        lastVariableRequestArgs = e
        device.SendCommand(String.Format("{0} {1} {2}", cmd, e.Variable.Address, length))
    End Sub

End Class
