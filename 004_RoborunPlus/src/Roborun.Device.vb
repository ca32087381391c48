' Connects the main form to the sensor: it works out the board types from the device's
' identification replies, reshapes the tabs and configuration trees to match, routes incoming
' replies to handlers, and moves configuration to and from the device. A TRN reply waits in
' timerRevision.Tag while a ?FID query is pending. Either the FID reply or the timer's tick then
' hands it to SetBoard, which loads menu files, aliases and chart setup under lkLoadAliases. Loads
' and saves build command lists from the trees and send them on BackgroundWorkers behind
' frmProgress. A locked device is unlocked with a key that is asked for on the UI thread.
Imports System.Threading
Imports System.IO
Imports System.Drawing.Printing
Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers
Imports LidorSystems.IntegralUI
Imports Evrelio.MicroBasic

Partial Public Class Roborun
   Inherits Form
   Implements TreeHelpers.Controls.IRangeEditorSupport

#Region "Controller Firmware ID"
   ''' <summary>
   ''' Applies a board pair that the device reported or the user chose offline. Menu files are
   ''' looked up per board and firmware ID, and a board whose file is missing is recorded as
   ''' UnknownBoard with its tree reduced to one empty node. When issueCommands is True and the
   ''' sensor is online, it then queries the run tab. It either pushes the tree configuration
   ''' (auto-configure while on the config tab) or offers to read the configuration from the sensor.
   ''' </summary>
   Private Sub SetBoard(ByVal controlBoard As String, ByVal powerBoard As String, ByVal firmwareID As String, ByVal issueCommands As Boolean)
      Dim msg As String = "Sensor found." & vbNewLine & "Do you want to read sensor configuration?"
      Dim controlBoardChanged As Boolean = controlBoard = ControlBoardType
      Dim powerBoardChanged As Boolean = powerBoard = PowerBoardType
      isScriptUpdate = False

      Dim controlBoardConfigFile As String = GetTreeFile(controlBoard, firmwareID)
      Dim powerBoardConfigFile As String = GetTreeFile(powerBoard, firmwareID)
      Dim controlBoardConfigExists = File.Exists(controlBoardConfigFile)
      Dim powerBoardConfigExists = File.Exists(powerBoardConfigFile)
      ' ToUpper makes the comparison case-insensitive, so "undefined" and "Undefined" both count
      ' as unrecognized.
      Dim controlBoardUnknown As Boolean = (controlBoard.ToUpper() = "UNDEFINED")
      Dim powerBoardUnknown As Boolean = (powerBoard.ToUpper() = "UNDEFINED")

      ' All three run controls drop their list values before the board changes, so values from the
      ' previous board do not carry over.
      ctrlTrackSensorRun.ResetListValues()
      ctrlFlowSensorRun.ResetListValues()
      ctrlAHRS.ResetListValues()

      ' Warnings appear only when online and only for a known control board that differs from the
      ' last one applied, so the same board reported again shows no message.
      If Not chkWorkOffline.Checked AndAlso controlBoard <> UnknownBoard AndAlso controlBoard <> lastControlBoard Then
         Dim warnings As String = ""
         ' When both units are unrecognized, one line replaces the per-unit messages. Otherwise
         ' each unit adds at most one line: either unrecognized or a missing menu file.
         If controlBoardUnknown AndAlso powerBoardUnknown Then
            warnings = "Control and Power Units not recognized"
         Else
            If controlBoardUnknown Then
               warnings &= "Control unit not recognized" & vbNewLine
            Else
               If Not controlBoardConfigExists Then
                  warnings &= "Control unit configuration menu file is missing" & vbNewLine
               End If
            End If
            If powerBoardUnknown Then
               warnings &= "Power unit not recognized" & vbNewLine
            Else
               If Not powerBoardConfigExists Then
                  warnings &= "Power unit configuration menu file is missing" & vbNewLine
               End If
            End If
         End If
         If warnings <> "" Then
            ShowControllerFound(warnings, MessageBoxButtons.OK)
         End If
      End If
   
      ' Tabs are rearranged only when the control board's menu file exists. A board whose name
      ' starts with FLW gets the flow run tab and the AHRS tab, and any other board gets the track
      ' run tab.
      If controlBoardConfigExists Then
         tabMain.SuspendLayout()
         Dim selectedIndex As Integer = tabMain.SelectedIndex
         ' The new run tab is inserted at the old one's position before the old one is removed,
         ' keeping tab order. A selected old tab is deselected first, so that restoring the selection
         ' afterwards selects the new one.
         If controlBoard.StartsWith("FLW", StringComparison.CurrentCultureIgnoreCase) Then
            If Not tabMain.TabPages.Contains(tpFlowSensorRun) Then
               Dim index As Integer = tabMain.TabPages.IndexOf(tpTrackSensorRun)
               tabMain.TabPages.Insert(index, tpFlowSensorRun)
               If index = selectedIndex Then
                  tabMain.SelectedIndex = -1
               End If
               tabMain.TabPages.Remove(tpTrackSensorRun)
               currentRunControl = ctrlFlowSensorRun
            End If
         Else
            If Not tabMain.TabPages.Contains(tpTrackSensorRun) Then
               Dim index As Integer = tabMain.TabPages.IndexOf(tpFlowSensorRun)
               tabMain.TabPages.Insert(index, tpTrackSensorRun)
               If index = selectedIndex Then
                  tabMain.SelectedIndex = -1
               End If
               tabMain.TabPages.Remove(tpFlowSensorRun)
               currentRunControl = ctrlTrackSensorRun
            End If
         End If
         tabMain.SelectedIndex = selectedIndex
         If controlBoard.StartsWith("FLW", StringComparison.CurrentCultureIgnoreCase) Then
            If Not tabMain.TabPages.Contains(tpAHRS) Then
               ' AHRS goes in at fixed position 2 and only when absent, so repeated calls add it
               ' once.
               tabMain.TabPages.Insert(2, tpAHRS)
            End If
         Else
            If tabMain.TabPages.Contains(tpAHRS) Then
               tabMain.TabPages.Remove(tpAHRS)
            End If
         End If
         ' Recomputes currentRunControl from the selected tab, because the swap above assigns it
         ' even when a non-run tab is selected.
         UpdateCurrentRunControl()
         tabMain.ResumeLayout()
      End If

      SyncLock lkLoadAliases
         ' Load aliases
         TreeAliases = GetAliasesTree(True)

         If controlBoardConfigExists Then
            ControlBoardType = controlBoard
         Else
            ControlBoardType = UnknownBoard
            currentRunControl.EnableCollectTimer(False)
            treeControlBoard.Nodes.Clear()
            treeControlBoard.Nodes.Add(New Lists.TreeNode(""))
         End If

         If powerBoardConfigExists Then
            PowerBoardType = powerBoard
         Else
            PowerBoardType = UnknownBoard
            treePowerBoard.Nodes.Clear()
            treePowerBoard.Nodes.Add(New Lists.TreeNode(""))
         End If

         ' changingBoard is raised while the drop-down is set from code, so
         ' ddlPowerBoard_SelectionChangeCommitted does not call SetBoard again.
         changingBoard = True
         lastControlBoard = controlBoard
         lastPowerBoard = powerBoard
         ddlPowerBoard.SelectedItem = PowerBoardType
         changingBoard = False

         ' The trees are loaded after the board types are set, and the aliases are loaded after
         ' both trees.
         LoadControlBoardConfig(controlBoardConfigFile, issueCommands)
         LoadPowerBoardConfig(powerBoardConfigFile, issueCommands)

         LoadAliases()

         ctrlTrackSensorRun.SetChartCongiguration(controlBoardConfig, powerBoardConfig)
         ctrlFlowSensorRun.SetChartCongiguration(controlBoardConfig, powerBoardConfig)
         ctrlAHRS.SetChartCongiguration(controlBoardConfig, powerBoardConfig)

         ' The collect timer runs only for a recognized control board and only while online.
         If ControlBoardType <> UnknownBoard Then
            currentRunControl.EnableCollectTimer(Not chkWorkOffline.Checked)

            Application.DoEvents()
            If Not chkWorkOffline.Checked AndAlso issueCommands Then
               ' Query control board config
               UpdateRunTab()

               ' Auto-configure writes with updatedOnly False and only while the configuration tab
               ' is showing. Otherwise the user is asked whether to read the sensor's settings
               ' into the trees.
               If chkControllerAutoConfigure.Checked AndAlso tabMain.SelectedTab Is TabConfig Then
                  SaveToController(False)
                  UpdateRunTab()
               Else
                  If ShowControllerFound(msg, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                     LoadFromController()
                     UpdateRunTab()
                  End If
               End If
            End If
         End If
      End SyncLock

      ' These buttons follow the controlBoard argument, not ControlBoardType, so a known board
      ' whose menu file is missing still enables them when online.
      btnRun.Enabled = (Not chkWorkOffline.Checked AndAlso controlBoard <> UnknownBoard)
      btnStop.Enabled = (Not chkWorkOffline.Checked AndAlso controlBoard <> UnknownBoard)
      btnRestart.Enabled = (Not chkWorkOffline.Checked AndAlso controlBoard <> UnknownBoard)
      btnUpdateScript.Enabled = (Not chkWorkOffline.Checked AndAlso controlBoard <> UnknownBoard)
   End Sub

   ''' <summary>
   ''' Caps the number of nodes that can be checked in the control board tree at count.
   ''' </summary>
   Private Sub UpdateLeftTreeCheckBoxes(ByVal count As Integer)
      TreeHelper.SetMaximumCheckBoxes(treeControlBoard, count)
   End Sub

   ''' <summary>
   ''' Going offline disconnects. Going online first resets both boards to UnknownBoard without
   ''' sending commands and then reconnects, so the real boards arrive through the device's replies.
   ''' The power board drop-down is enabled only while offline.
   ''' </summary>
   Private Sub chkWorkOffline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWorkOffline.CheckedChanged
      If chkWorkOffline.Checked Then
         device.Disconnect()
      Else
         SetBoard(UnknownBoard, UnknownBoard, "", False)
         device.Connect()
      End If
      ddlPowerBoard.Enabled = chkWorkOffline.Checked
   End Sub

   ''' <summary>
   ''' Works only offline: the chosen item becomes both the control and the power board, with no
   ''' firmware ID and no device commands.
   ''' </summary>
   Private Sub ddlPowerBoard_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlPowerBoard.SelectionChangeCommitted
      If chkWorkOffline.Checked AndAlso Not changingBoard Then
         SetBoard(CStr(ddlPowerBoard.SelectedItem), CStr(ddlPowerBoard.SelectedItem), "", False)
      End If
   End Sub

#End Region

#Region "Device Processing"
   ''' <summary>
   ''' Handles replies for the run tabs and for board detection, and returns True when the reply was
   ''' consumed. A reply with empty arguments is consumed and ignored. While a run tab is shown, the
   ''' active run control gets the first chance at every reply.
   ''' </summary>
   Private Function HandleRunTabCommands(ByVal e As DeviceCommandEventArgs) As Boolean
      Dim args As List(Of Integer?) = New List(Of Integer?)()
      Dim separator As String = ":"

      If e.CommandArguments.Length = 0 Then
         Return True
      End If
      If IsInRunTab() AndAlso currentRunControl.HandleCommand(e) Then
         Return True
      End If

      Select Case e.CommandText.ToUpper()
         ' Reads a colon-separated list of node aliases. Parts that do not parse as UInt32 are
         ' kept as Nothing so positions stay aligned, e.g. "3:x:7" gives 3, Nothing, 7.
         Case "CL"
            Dim aliases As List(Of UInteger?) = New List(Of UInteger?)()
            Dim aliasValues As String() = e.CommandArguments.Split(New String() {separator}, StringSplitOptions.None)
            For Each aliasValue As String In aliasValues
               Dim val As UInt32
               If UInt32.TryParse(aliasValue, val) Then
                  aliases.Add(val)
               Else
                  aliases.Add(Nothing)
               End If
            Next aliasValue
            If aliases.Count > 0 Then
               dlgSelectNode.SetNodes(aliases)
            End If

            Return True

         ' Only the first argument counts: 1 means locked and any other number means unlocked. A
         ' missing or non-numeric value leaves isDeviceLocked unchanged, and QueryDeviceLocked
         ' depends on this reply to set the flag.
         Case "LK"
            args = TreeHelper.SplitIntegerArgs(e.CommandArguments, separator)
            If args.Count > 0 AndAlso args(0).HasValue Then
               Dim value As Integer = args(0).Value
               isDeviceLocked = (value = 1)
            End If

            Return True

         ' Starts board detection: the controller check timer stops, queued commands are dropped
         ' and ?FID is sent. The TRN arguments wait in timerRevision.Tag until the FID reply or a
         ' timerRevision tick hands them to SetBoard.
         Case "TRN"
            timerCheckController.Enabled = False
            timerRevision.Stop()
            device.ClearAllStoredCommands()
            SyncLock objRevisionLock
               device.SendCommand("?FID")
               ' and wait for FID reply to set TrackSensor change
               timerRevision.Tag = e.CommandArguments
               timerRevision.Start()
            End SyncLock

            Return True

         Case "FID"
            timerRevision.Stop()
            Dim currentFID As String = ""
            ' The firmware ID is the second space-separated word without its first character, e.g.
            ' arguments "ABC v1.2" give "1.2". With fewer than two words, or a one-character
            ' second word, it stays empty.
            Dim firmwareIds As String() = e.CommandArguments.Split(New String() {" "}, StringSplitOptions.None)
            If firmwareIds.Length > 1 AndAlso firmwareIds(1).Length > 1 Then
               currentFID = firmwareIds(1).Substring(1)
            End If
            lblFID.Text = firmwarePrefix & e.CommandArguments
            ' Tag is read and cleared under objRevisionLock, so the FID reply and the timer tick
            ' apply a pending TRN only once. An FID reply with no pending TRN only updates lblFID.
            SyncLock objRevisionLock
               Dim cmd As String = Convert.ToString(timerRevision.Tag)
               timerRevision.Tag = Nothing
               If String.IsNullOrEmpty(cmd) Then
                  Return True
               End If
               SetBoard(cmd, currentFID)
            End SyncLock
            ' Re-reads the constants while the script tab is open, because QueryConstantsList
            ' takes its firmware ID from lblFID, which has just changed.
            If tabMain.SelectedTab Is tpSyntax Then
               QueryConstantsList()
            End If
            Return True
      End Select
      Return False
   End Function

   ''' <summary>
   ''' Acts as a fallback when no FID reply arrives in time: the pending TRN is applied with an
   ''' empty firmware ID. The shared Tag check makes this do nothing if the FID reply already took
   ''' it.
   ''' </summary>
   Private Sub timerRevision_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerRevision.Tick
      timerRevision.Stop()

      SyncLock objRevisionLock
         Dim cmd As String = Convert.ToString(timerRevision.Tag)
         timerRevision.Tag = Nothing
         If String.IsNullOrEmpty(cmd) Then
            Return
         End If
         SetBoard(cmd, "")
      End SyncLock
   End Sub

   ''' <summary>
   ''' Splits a TRN reply at the first colon only, so extra colons stay in the power part, e.g.
   ''' "A:B:C" gives "A" and "B:C". A reply without a colon leaves the power board as UnknownBoard.
   ''' If no menu file matched the control board, timerCheckController is enabled again.
   ''' </summary>
   Private Sub SetBoard(ByVal trnResponse As String, ByVal firmwareID As String)
      Dim separator As String = ":"
      Dim trnParams As String() = trnResponse.Split(New String() {separator}, 2, StringSplitOptions.None)
      Dim controlBoard As String = UnknownBoard
      Dim powerBoard As String = UnknownBoard
      If trnParams.Length > 0 Then
         controlBoard = trnParams(0)
      End If
      If trnParams.Length > 1 Then
         powerBoard = trnParams(1)
      End If
      If controlBoard <> DeviceHelpers.UnknownBoard Then
         controlBoard = powerBoard
      End If

      SetBoard(controlBoard, powerBoard, firmwareID, True)
      If ControlBoardType = UnknownBoard Then
         timerCheckController.Enabled = True
      End If
   End Sub

   Private Function HandleLeftTreeCommands(ByVal e As DeviceCommandEventArgs) As Boolean
      ' Hands the raw reply text to leftTreeListener and returns whether it consumed it.
      Return leftTreeListener.ProcessCommand(e.Data, False)
   End Function

   Private Function HandleRightTreeCommands(ByVal e As DeviceCommandEventArgs) As Boolean
      Return rightTreeListener.ProcessCommand(e.Data, False)
   End Function

   ''' <summary>
   ''' Collects the constants that arrive in reply to the |~, |! and |? queries of
   ''' QueryConstantsList. The arguments must be "name:integer", e.g. "ABC:5" under |~ adds "_ABC" =
   ''' 5 to the config list. When ConfigAliases maps ABC to another name, that name is also added
   ''' with "_" and the same value. Any other reply is not consumed.
   ''' </summary>
   Private Function HandleConstantsCommands(ByVal e As DeviceCommandEventArgs) As Boolean
      Dim separator As String = ":"
      Dim constantName As String = e.CommandText.ToUpper()
      Dim constantParams As String() = e.CommandArguments.Split(New String() {separator}, StringSplitOptions.None)
      Dim constantValue As Integer = 0
      If constantParams.Length < 2 OrElse Not Integer.TryParse(constantParams(1), constantValue) Then
         Return False
      End If
      Dim constantToSet = constantParams(0)
      Dim list As Compiler.Common.ConstantsList
      Dim aliases As System.Collections.Specialized.StringDictionary

      Select Case constantName
         Case "|~"
            list = constantsList.ConfigList
            aliases = Compiler.Common.CompilerHelper.ConfigAliases
         Case "|!"
            list = constantsList.CommandsList
            aliases = Compiler.Common.CompilerHelper.CommandsAliases
         Case "|?"
            list = constantsList.ValuesList
            aliases = Compiler.Common.CompilerHelper.ValuesAliases
         Case Else
            Return False
      End Select
      list.Add("_" & constantToSet, constantValue)
      If aliases.ContainsKey(constantToSet) Then
         list.Add("_" & aliases(constantToSet), constantValue)
      End If
      Return True
   End Function

   ''' <summary>
   ''' Does nothing while offline or when no control board is recognized. "# C" is sent first, then
   ''' after a 10 ms pause the run control's own query string.
   ''' </summary>
   Public Sub UpdateRunTab(Optional ByVal clearChartInputs As Boolean = True)
      If ControlBoardType = UnknownBoard OrElse chkWorkOffline.Checked Then
         Return
      End If
      If IsInRunTab() Then
         device.SendCommand("# C")
         Thread.Sleep(10)
         currentRunControl.SendQueryString()
      End If
   End Sub

   ''' <summary>
   ''' A non-run tab leaves currentRunControl unchanged, so it keeps pointing at the last run
   ''' control that was shown.
   ''' </summary>
   Private Sub UpdateCurrentRunControl()
      If tabMain.SelectedTab Is tpTrackSensorRun Then
         currentRunControl = ctrlTrackSensorRun
      ElseIf tabMain.SelectedTab Is tpFlowSensorRun Then
         currentRunControl = ctrlFlowSensorRun
      ElseIf tabMain.SelectedTab Is tpAHRS Then
         currentRunControl = ctrlAHRS
      End If
   End Sub

   ''' <summary>
   ''' Entering a run tab re-queries it and starts its check timer, plus its collect timer when
   ''' online with a known board. Leaving the run tabs sends "# C" and stops both timers of all
   ''' three run controls. prevTab records the tab just selected.
   ''' </summary>
   Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
      UpdateCurrentRunControl()
      If IsInRunTab() Then
         UpdateRunTab()
         If ControlBoardType <> UnknownBoard AndAlso Not chkWorkOffline.Checked Then
            currentRunControl.EnableCollectTimer(True)
         End If
         currentRunControl.EnableCheckTimer(True)
      Else
         device.SendCommand("# C")
         Thread.Sleep(10)
         ctrlTrackSensorRun.EnableCollectTimer(False)
         ctrlTrackSensorRun.EnableCheckTimer(False)
         ctrlFlowSensorRun.EnableCollectTimer(False)
         ctrlFlowSensorRun.EnableCheckTimer(False)
         ctrlAHRS.EnableCollectTimer(False)
         ctrlAHRS.EnableCheckTimer(False)
      End If

      If tabMain.SelectedTab Is tpSyntax Then
         QueryConstantsList()
         Me.ActiveControl = syntaxEditor
         syntaxEditor.Focus()
      End If
      syntaxEditor.ShowFileName(Me, My.Application.Info.Title, tabMain.SelectedTab Is tpSyntax)

      prevTab = tabMain.SelectedTab
   End Sub

   ''' <summary>
   ''' A new CompilerConstantsList replaces the old one before the three queries go out, so the
   ''' replies handled by HandleConstantsCommands fill an empty list. The 10 ms pauses space out the
   ''' commands.
   ''' </summary>
   Private Sub QueryConstantsList()
      If ControlBoardType = UnknownBoard OrElse chkWorkOffline.Checked Then
         Return
      End If

      ' Uses up to five characters starting at the first "v" in the label, e.g. "v2.1a", and the
      ' power board type when there is none.
      Dim firmwareID = PowerBoardType
      Dim index As Integer = lblFID.Text.IndexOf("v")
      If index >= 0 Then
         firmwareID = lblFID.Text.Substring(index, Math.Min(5, lblFID.Text.Length - index))
      End If
      constantsList = New Compiler.Common.CompilerConstantsList(firmwareID)
      device.SendCommand("|~")
      Thread.Sleep(10)
      device.SendCommand("|!")
      Thread.Sleep(10)
      device.SendCommand("|?")
      Thread.Sleep(10)
      timerChangeList.Enabled = True
   End Sub
#End Region

#Region "Communication with the Sensor"
   ''' <summary>
   ''' Starts the worker with userState and blocks in the modal frmProgress until
   ''' worker_RunWorkerCompleted sets its DialogResult. That value is returned: OK on success,
   ''' Cancel when cancelled, Abort when the worker threw.
   ''' </summary>
   Private Function PerformOperation(ByVal caption As String, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal userState As Object) As DialogResult
      frmProgress.Caption = caption
      frmProgress.Progress = 0
      frmProgress.Worker = worker
      worker.RunWorkerAsync(userState)
      Return frmProgress.ShowDialog(Me)
   End Function

   ''' <summary>
   ''' Reads the outcome that the last operation left on frmProgress. Only Abort appends the
   ''' worker's exception message.
   ''' </summary>
   Private Sub ReportProgressError(ByVal message As String)
      If frmProgress.DialogResult = DialogResult.Cancel Then
         MsgBox("Operation aborted by user.")
      ElseIf frmProgress.DialogResult = DialogResult.Abort Then
         MsgBox(message & vbNewLine & frmProgress.ErrorMessage)
      Else
         MsgBox(message)
      End If
   End Sub

   ''' <summary>
   ''' Marks the DoWork result as cancelled when cancellation was requested, so RunWorkerCompleted
   ''' sees e.Cancelled.
   ''' </summary>
   Private Function CheckCancellation(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Boolean
      If worker.CancellationPending Then
         e.Cancel = True
         Return True
      End If
      Return False
   End Function

   Private Sub worker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles workerSaveToController.ProgressChanged, workerLoadFromController.ProgressChanged, workerDownloadCode.ProgressChanged
      ' Only positive percentages move the progress bar.
      If e.ProgressPercentage > 0 Then
         frmProgress.Progress = e.ProgressPercentage
         Application.DoEvents()
      ElseIf e.ProgressPercentage < 0 Then
      End If
   End Sub

   ''' <summary>
   ''' Setting DialogResult on the modal frmProgress ends its ShowDialog in PerformOperation with
   ''' that value. ErrorMessage stays empty unless the worker threw.
   ''' </summary>
   Private Sub worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles workerSaveToController.RunWorkerCompleted, workerLoadFromController.RunWorkerCompleted, workerDownloadCode.RunWorkerCompleted
      If e.Cancelled Then
         frmProgress.ErrorMessage = ""
         frmProgress.DialogResult = DialogResult.Cancel
      ElseIf Not e.Error Is Nothing Then
         frmProgress.ErrorMessage = e.Error.Message
         frmProgress.DialogResult = DialogResult.Abort
      Else
         frmProgress.ErrorMessage = ""
         frmProgress.DialogResult = DialogResult.OK
      End If
      frmProgress.Hide()
   End Sub

   ''' <summary>
   ''' Clears the flag, then waits 100 ms and processes messages so an LK reply can set it through
   ''' HandleRunTabCommands. If no reply arrives in that time, the device is treated as unlocked.
   ''' </summary>
   Private Sub QueryDeviceLocked()
      isDeviceLocked = False
      device.SendCommand("?lk")
      Thread.Sleep(100)
      Application.DoEvents()
   End Sub

   Private Sub LockDevice(ByVal key As Integer)
      device.SendCommand("%LK " & key)
      Thread.Sleep(10)
   End Sub

   Private Sub UnlockDevice(ByVal key As Integer)
      device.SendCommand("%UK " & key)
      Thread.Sleep(10)
   End Sub

   ''' <summary>
   ''' Runs on the UI thread through GetDeviceLockKey. On OK the entered key goes to dlgKey, and
   ''' also to lockKey if the user asked to remember it; otherwise lockKey is cleared. Any other
   ''' result clears only dlgKey.
   ''' </summary>
   Private Sub ShowGetLockKeyDialog()
      Dim dlg As New ObtainLockKeyForm
      Dim result As DialogResult = dlg.ShowDialog()
      If result = DialogResult.OK Then
         dlgKey = dlg.UnlockKey
         If dlg.RememberKey Then
            lockKey = dlgKey
         Else : lockKey = Nothing
         End If
      Else
         dlgKey = Nothing
      End If
      dlg.Dispose()
   End Sub

   Private Function GetDeviceLockKey() As Integer?
      ' Me.Invoke runs the dialog on the form's thread and waits, so this can be called from a
      ' BackgroundWorker. The key comes back through the dlgKey field.
      Dim invokeDelegate As New System.Windows.Forms.MethodInvoker(AddressOf ShowGetLockKeyDialog)
      Me.Invoke(invokeDelegate)
      If Not dlgKey.HasValue Then
         Return Nothing
      End If
      Return dlgKey
   End Function

   ''' <summary>
   ''' Tries the remembered lockKey first, or else asks for a key once, then keeps asking while the
   ''' device still reports locked. It returns the key that unlocked the device, or Nothing as soon
   ''' as the user cancels a prompt.
   ''' </summary>
   Private Function GetCorrectLockKey() As Integer?
      Dim unlock As Integer
      If lockKey.HasValue Then
         unlock = lockKey.Value
      Else
         Dim newKey As Integer? = GetDeviceLockKey()
         If Not newKey.HasValue Then
            Return Nothing
         End If
         unlock = newKey.Value
      End If
      UnlockDevice(unlock)
      QueryDeviceLocked()
      While (isDeviceLocked)
         Dim newKey As Integer? = GetDeviceLockKey()
         If Not newKey.HasValue Then
            Return Nothing
         End If
         unlock = newKey.Value
         UnlockDevice(unlock)
         QueryDeviceLocked()
      End While
      Return unlock
   End Function

   ''' <summary>
   ''' Toggles the device lock. A locked device is first unlocked with the correct key and then sent
   ''' "%lk 0". An unlocked device gets a new key from ChangeLockKeyForm, which is kept in
   ''' Me.lockKey only when the user asks.
   ''' </summary>
   Private Sub btnAddRemoveLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRemoveLock.Click
      QueryDeviceLocked()
      If isDeviceLocked Then
         If MsgBoxResult.Yes = MsgBox("Are you sure you want to remove the lock key?", MsgBoxStyle.YesNo) Then
            Dim unlock As Integer? = GetCorrectLockKey()
            If Not unlock.HasValue Then
               Return
            End If
            device.SendCommand("%lk 0")
         End If
      Else
         Dim dlg As New ChangeLockKeyForm
         Dim result As DialogResult = dlg.ShowDialog()
         If result = DialogResult.OK Then
            Dim lockKey As Integer = dlg.LockKey
            If dlg.RememberKey Then
               Me.lockKey = lockKey
            Else : Me.lockKey = Nothing
            End If
            device.SendCommand("%lk " & lockKey)
         End If
         dlg.Dispose()
      End If
   End Sub

   ''' <summary>
   ''' Builds request commands from both trees, skipping any board that is UnknownBoard, and sends
   ''' them on workerLoadFromController behind the progress dialog. Nothing runs when offline or
   ''' when the list is empty.
   ''' </summary>
   Private Sub LoadFromController()
      If chkWorkOffline.Checked Then
         Return
      End If
      Dim commands As New System.Collections.Specialized.StringCollection
      If ControlBoardType <> UnknownBoard Then
         Dim boardCommands As System.Collections.Specialized.StringCollection = TreeHelper.GetRequestCommands(treeControlBoard)
         For Each command As String In boardCommands
            commands.Add(command)
         Next command
      End If
      If PowerBoardType <> UnknownBoard Then
         Dim boardCommands As System.Collections.Specialized.StringCollection = TreeHelper.GetRequestCommands(treePowerBoard)
         For Each command As String In boardCommands
            commands.Add(command)
         Next command
      End If

      If commands.Count > 0 Then
         Dim result As DialogResult = PerformOperation("Loading configuration from sensor...", workerLoadFromController, commands)
         If result <> DialogResult.OK Then
            Return
         End If
      End If
   End Sub

   Private Sub workerLoadFromController_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles workerLoadFromController.DoWork
      Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
      Dim commands As System.Collections.Specialized.StringCollection = CType(e.Argument, System.Collections.Specialized.StringCollection)

      ' A locked device is unlocked once with a key that GetCorrectLockKey confirms, and a
      ' cancelled prompt ends the load with nothing sent. Each command is then preceded by an
      ' unlock with that key, or with 0 when the device was not locked.
      QueryDeviceLocked()
      Dim unlocked As Boolean = False
      Dim unlockKey As Integer = 0
      If isDeviceLocked Then
         unlocked = True
         Dim answer As Integer? = GetCorrectLockKey()
         If (Not answer.HasValue) Then
            Return
         End If
         unlockKey = answer.Value
      End If

      For i As Integer = 0 To commands.Count - 1
         If CheckCancellation(worker, e) Then
            Return
         End If
         UnlockDevice(unlockKey)
         device.SendCommand(commands(i))
         Thread.Sleep(10)
         ' Progress is the share of commands sent so far, e.g. the second of four gives 100 * 2 /
         ' 4 = 50.
         worker.ReportProgress(CInt((100.0 * (1 + i)) / commands.Count))
      Next i
   End Sub

   Private Sub btnLoadFromController_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFromController.Click
      LoadFromController()
   End Sub

   ''' <summary>
   ''' Passes updatedOnly to TreeHelper.GetSetCommands for both trees. SetBoard's auto-configure
   ''' passes False and the save button passes True.
   ''' </summary>
   Private Sub SaveToController(ByVal updatedOnly As Boolean)
      If chkWorkOffline.Checked Then
         Return
      End If
      Dim commands As New System.Collections.Specialized.StringCollection
      If ControlBoardType <> UnknownBoard Then
         Dim boardCommands As System.Collections.Specialized.StringCollection = TreeHelper.GetSetCommands(treeControlBoard, updatedOnly, True)
         For Each command As String In boardCommands
            commands.Add(command)
         Next command
      End If
      If PowerBoardType <> UnknownBoard Then
         Dim boardCommands As System.Collections.Specialized.StringCollection = TreeHelper.GetSetCommands(treePowerBoard, updatedOnly, True)
         For Each command As String In boardCommands
            commands.Add(command)
         Next command
      End If

      If commands.Count > 0 Then
         Dim result As DialogResult = PerformOperation("Saving configuration to sensor...", workerSaveToController, commands)
         If result <> DialogResult.OK Then
            Return
         End If
      End If
   End Sub

   ''' <summary>
   ''' Sends each set command with a 10 ms pause, then "%eesav" once after the last one. A cancel
   ''' stops before the next command and also skips "%eesav".
   ''' </summary>
   Private Sub workerSaveToController_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles workerSaveToController.DoWork
      Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
      Dim commands As System.Collections.Specialized.StringCollection = CType(e.Argument, System.Collections.Specialized.StringCollection)

      For i As Integer = 0 To commands.Count - 1
         If CheckCancellation(worker, e) Then
            Return
         End If
         device.SendCommand(commands(i))
         Thread.Sleep(10)
         worker.ReportProgress(CInt((100.0 * (1 + i)) / commands.Count))
      Next i
      If commands.Count > 0 Then
         device.SendCommand("%eesav")
         Thread.Sleep(10)
      End If
   End Sub

   ''' <summary>
   ''' Rebuilds and reloads the aliases before the save starts, so they match the trees as edited.
   ''' </summary>
   Private Sub btnSaveToController_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToController.Click
      ' Update Aliase list
      TreeAliases = GetAliasesTree(True)
      LoadAliases()
      SaveToController(True)
   End Sub
#End Region

End Class
