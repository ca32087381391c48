' Runs the main window for a connected sensor device. At startup it loads saved settings and the
' board tree files, connects unless the offline box is checked, and then reacts to device events.
' Those events update the status-strip labels, raise modal lost or found dialogs, and pass each
' incoming command down a chain of handlers that stops at the first one to claim it. Board trees
' come from a Trees folder beside the executable, with a firmware-specific subfolder tried first.
' Settings are written when the form closes and read when it loads. The isFormClosed and
' isUpdatingFirmware flags decide what an unplug event shows.
Imports System.IO
Imports System.Threading
Imports Ionic.Zip
Imports System.Text
Imports RoborunPlus.UCNames
Imports RoborunPlus.DeviceHelpers
Imports Evrelio.MicroBasic
Imports Evrelio.MicroBasic.Compiler.Common
Imports RoborunPlus.TreeHelpers
Imports RoborunPlus.RunHelpers
Imports IEX = System.FormatException
Imports EvrelioDevice
Imports RoborunPlus.TreeHelpers.Controls
Imports RoborunPlus.TreeDesigner
Imports RenriRel.ConsoleForms

Partial Public Class Roborun
    Inherits System.Windows.Forms.Form
    Implements IRangeEditorSupport
#Region "Members"
    Private maxLines As Integer = 200
    ''' <summary>
    ''' Shown before the firmware ID in the status strip, and stripped from it for profiles and the
    ''' DFU loader.
    ''' </summary>
    Private Const firmwarePrefix As String = "Firmware: "
    ''' <summary>
    ''' Set first in Roborun_FormClosed, so an unplug event that arrives after closing has begun
    ''' neither resets the labels nor opens the lost dialog.
    ''' </summary>
    Private isFormClosed As Boolean = False
    ' The device emulator Roborun_Load opens on the IP700 machine; it goes when RoborunPlus closes.
    Private emulatorForm As RenriRel.DeviceEmulator.EmulatorForm

    ''' <summary>
    ''' While True, an unplug still resets the board, but there is no beep and no lost dialog.
    ''' </summary>
    Private isUpdatingFirmware As Boolean = False

    Private dlgControllerNotRecognized As New OkForm
    Private dlgLoadConfiguration As New YesNoForm
    Private dlgSelectNode As New SelectNodeDialog

    Private currentRunControl As IRunControl

    ''' <summary>
    ''' At most one of the two found dialogs is up at a time, because both are hidden first.
    ''' MessageBoxButtons.OK picks the OkForm and any other value picks the YesNoForm. The chosen
    ''' form is disposed and rebuilt on each call, so every showing starts from a new instance.
    ''' ShowDialog blocks until the user or HideControllerFound closes it.
    ''' </summary>
    Private Function ShowControllerFound(ByVal message As String, ByVal buttons As MessageBoxButtons) As DialogResult
        HideControllerFound()
        If buttons = MessageBoxButtons.OK Then
            dlgControllerNotRecognized.Dispose()
            dlgControllerNotRecognized = New OkForm
            dlgControllerNotRecognized.Caption = message
            Return dlgControllerNotRecognized.ShowDialog(Me)
        Else
            dlgLoadConfiguration.Dispose()
            dlgLoadConfiguration = New YesNoForm
            dlgLoadConfiguration.Caption = message
            Return dlgLoadConfiguration.ShowDialog(Me)
        End If
    End Function
    ''' <summary>
    ''' Closing a visible modal dialog makes its pending ShowDialog call return. DoEvents lets that
    ''' close be processed before the caller goes on.
    ''' </summary>
    Private Sub HideControllerFound()
        If dlgControllerNotRecognized.Visible Then
            dlgControllerNotRecognized.Visible = False
            dlgControllerNotRecognized.Close()
            Application.DoEvents()
        End If
        If dlgLoadConfiguration.Visible Then
            dlgLoadConfiguration.Visible = False
            dlgLoadConfiguration.Close()
            Application.DoEvents()
        End If
    End Sub

    Private dlgControllerLost As New OkForm
    ''' <summary>
    ''' Follows the same hide, dispose, recreate and ShowDialog order as ShowControllerFound, but
    ''' uses the single lost dialog.
    ''' </summary>
    Private Function ShowControllerLost(ByVal message As String) As DialogResult
        HideControllerLost()
        dlgControllerLost.Dispose()
        dlgControllerLost = New OkForm
        dlgControllerLost.Caption = message
        Return dlgControllerLost.ShowDialog(Me)

    End Function
    Private Sub HideControllerLost()
        If dlgControllerLost.Visible Then
            dlgControllerLost.Visible = False
            dlgControllerLost.Close()
            Application.DoEvents()
        End If
    End Sub

    Private _treesPath As String = ""
    ''' <summary>
    ''' Gets the current trees path.
    ''' </summary>
    Public ReadOnly Property TreesPath As String
        Get
            ' Computed once and then cached. The trailing backslash matters because GetTreeFile's
            ' fallback joins TreesPath and the file name with plain concatenation.
            If _treesPath = "" Then
                Dim fl = New FileInfo(Application.ExecutablePath)
                _treesPath = Path.Combine(fl.DirectoryName, "Trees\")
            End If
            Return _treesPath
        End Get
    End Property

    ''' <summary>
    ''' Tries three paths in order. For tree "A" and firmware "X1B" it checks Trees\X1B\A.xml, then
    ''' Trees\X1\A.xml (last character dropped), then returns Trees\A.xml. The last path is returned
    ''' without checking that it exists.
    ''' </summary>
    Private Function GetTreeFile(ByVal treeName As String, ByVal firmwareID As String) As String
        Dim treefileName = treeName & ".xml"
        firmwareID = firmwareID.Trim

        If firmwareID <> "" Then
            Dim treeFullFile = Path.Combine(TreesPath, firmwareID) & "\" & treefileName
            If File.Exists(treeFullFile) Then
                Return treeFullFile
            End If
            ' A one-character ID is not shortened, because dropping its only character would leave
            ' an empty folder name.
            If firmwareID.Length > 1 Then
                treeFullFile = Path.Combine(TreesPath, firmwareID.Substring(0, firmwareID.Length - 1)) & "\" & treefileName
                If File.Exists(treeFullFile) Then
                    Return treeFullFile
                End If
            End If

        End If
        Return TreesPath & treefileName

    End Function

    ''' <summary>
    ''' Replaced from GetAliasesTree(True) in SaveSettings, and from the saved string in
    ''' LoadSettings unless ignoreAliases is passed.
    ''' </summary>
    Private TreeAliases As New Specialized.StringDictionary

    ''' <summary>
    ''' The ten send boxes, TxData1 to TxData10, in order. Item i matches line i of the OutData
    ''' setting.
    ''' </summary>
    Private lstOutData As List(Of System.Windows.Forms.TextBox)

    ''' <summary>
    ''' Uses DbConnectionStringBuilder to produce a key=value;key=value string, and the builder
    ''' takes care of quoting. Keys appear in the order the dictionary enumerates them, and
    ''' StringDictionary keys are lower-case.
    ''' </summary>
    Private Function Serialize(ByVal dict As Specialized.StringDictionary) As String
        If dict Is Nothing Then Return Nothing

        Dim sb As New System.Data.Common.DbConnectionStringBuilder
        For Each k As String In dict.Keys
            sb(k) = dict(k)
        Next

        Return sb.ConnectionString
    End Function

    ''' <summary>
    ''' Nothing gives an empty dictionary, never Nothing. A malformed string throws when assigned to
    ''' ConnectionString, and Roborun_Load's settings-reset prompt then handles it.
    ''' </summary>
    Private Function Deserialize(ByVal data As String) As Specialized.StringDictionary
        Dim sdict = New Specialized.StringDictionary
        If data Is Nothing Then Return sdict

        Dim sb As New System.Data.Common.DbConnectionStringBuilder
        sb.ConnectionString = data
        For Each k As String In sb.Keys
            ' Builder values come back as Object, so each is turned back into a String for the
            ' StringDictionary.
            sdict(k) = Convert.ToString(sb(k))
        Next
        Return sdict
    End Function
#End Region
#Region "Settings"
    ''' <summary>
    ''' Everything is written into My.Settings first and persisted by the single Save call at the
    ''' end. A missing unlock key is stored as an empty string, which LoadSettings reads back as
    ''' Nothing.
    ''' </summary>
    Private Sub SaveSettings()

        My.Settings.StatupTabPage = tabMain.SelectedIndex
        My.Settings.ControllerAutoConfigure = chkControllerAutoConfigure.Checked

        ctrlTrackSensorRun.SaveSettings()
        ctrlFlowSensorRun.SaveSettings()
        ctrlAHRS.SaveSettings()

        If lockKey.HasValue Then
            My.Settings.DeviceUnlockKey = lockKey.Value.ToString
        Else
            My.Settings.DeviceUnlockKey = ""
        End If

        TreeAliases = GetAliasesTree(True)
        My.Settings.TreeAliasesString = Serialize(TreeAliases)

        ' Each box adds its text and a newline. Ten boxes therefore split back into eleven pieces,
        ' and the last, empty piece is ignored on load.
        Dim sbOut As New StringBuilder
        For Each txt In Me.lstOutData
            sbOut.Append(txt.Text + Environment.NewLine)
        Next

        My.Settings.OutData = sbOut.ToString

        My.Settings.Save()

    End Sub

    Private firstLog As Boolean = True

    ''' <summary>
    ''' Upgrade brings values over from an earlier settings store. Clearing UpgradeRequired and
    ''' saving right away makes this happen only once.
    ''' </summary>
    Private Sub LoadSettings(Optional ByVal ignoreAliases As Boolean = False)

        If My.Settings.UpgradeRequired Then
            My.Settings.Upgrade()
            My.Settings.UpgradeRequired = False
            My.Settings.Save()
        End If

        ' The saved index can point past the tab count because the constructor and Roborun_Load
        ' remove tabs, so it falls back to the first tab.
        If My.Settings.StatupTabPage < tabMain.TabCount Then
            tabMain.SelectedIndex = My.Settings.StatupTabPage
        Else
            tabMain.SelectedIndex = 0
        End If
        ' Auto-configure always starts unchecked, whatever SaveSettings stored.
        chkControllerAutoConfigure.Checked = False

        ctrlTrackSensorRun.LoadSettings()
        ctrlFlowSensorRun.LoadSettings()
        ctrlAHRS.LoadSettings()

        ' Non-numeric or empty text gives Nothing. Numeric text goes through Val and then CInt, so
        ' "12.7" becomes 13.
        If IsNumeric(My.Settings.DeviceUnlockKey.Trim) Then
            lockKey = CInt(Val(My.Settings.DeviceUnlockKey.Trim()))
        Else
            lockKey = Nothing
        End If
        If Not ignoreAliases Then TreeAliases = Deserialize(My.Settings.TreeAliasesString)

        ' A Nothing setting is treated as empty. Boxes beyond the number of saved lines keep their
        ' current text.
        Dim data = If(My.Settings.OutData, "").Split(New String() {Environment.NewLine}, StringSplitOptions.None)
        For i = 0 To Me.lstOutData.Count - 1
            If i < data.Length Then
                Me.lstOutData(i).Text = data(i)
            End If
        Next

        ' Runs last, so the saved constants list is read after every other setting.
        LoadConstantList()

    End Sub

#End Region
#Region "Logging"
    ''' <summary>
    ''' NUL characters are removed before the text reaches both the on-screen viewer and the console
    ''' log file.
    ''' </summary>
    Private Sub UpdateLog(ByVal text As String)
        text = text.Replace(Chr(0), "")
        LogViewer1.Append(text)
        RoborunPlus.TreeDesigner.FileUtility.AppendConsoleLog(text)
    End Sub

#End Region
#Region "Constructor"
    ''' <summary>
    ''' Compared with DeviceHelper.UnknownBoard by IsValidTree and LoadControlBoardConfig to decide
    ''' whether a control-board tree is in use.
    ''' </summary>
    Private ControlBoardType As String = Nothing
    Private PowerBoardType As String = Nothing
    Private lastControlBoard As String = Nothing
    Private lastPowerBoard As String = Nothing
    Private controlBoardConfig As New TreeConfig
    Private powerBoardConfig As New TreeConfig

    Private changingBoard As Boolean = False
    ''' <summary>
    ''' Replaced with a new listener each time a board tree is loaded, so each load gets its own
    ''' listener.
    ''' </summary>
    Private leftTreeListener As New TreeCommandListener
    Private rightTreeListener As New TreeCommandListener
    Private objRevisionLock As New Object()
    Private prevTab As System.Windows.Forms.TabPage = Nothing
    Private constantsList As New CompilerConstantsList("Unnamed")
    Private frmProgress As New ProgressForm
    Private isDeviceLocked As Boolean = False
    Private lockKey As Integer? = Nothing
    Private dlgKey As Integer? = Nothing
    ''' <summary>
    ''' Only the track-sensor run tab stays visible, because the flow-sensor and AHRS pages are
    ''' removed here and the tuning page is removed in Roborun_Load. All three run controls still
    ''' receive the device. The track-sensor control starts as currentRunControl.
    ''' </summary>
    Public Sub New()

        InitConstantList()

        ' The InitializeComponent() call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblApplicationTitle.Text = My.Application.Info.Title
        Me.Text = My.Application.Info.Title
        lblRevision.Text = VersionInfo.GetVersionString()
        ' If the logo file is missing or unreadable, the error is swallowed and the picture box
        ' stays empty.
        Try
            Dim f As New FileInfo(Application.ExecutablePath)
            Me.LogoBox.Image = Image.FromFile(f.DirectoryName & "\roborunlogo.gif")
        Catch
        End Try

        syntaxEditor.HideInspectButton = False
        syntaxEditor.HideSimulateButton = False
        syntaxEditor.HideToDeviceButton = False
        syntaxEditor.HideToRemoteButton = False

        lstOutData = New List(Of TextBox)({Me.TxData1, TxData2, TxData3, TxData4, TxData5, TxData6, TxData7, TxData8, TxData9, TxData10})

        ' The port list starts with "Auto" as its only, selected entry.
        ddlComPort.Items.Clear()
        ddlComPort.Items.Add("Auto")
        ddlComPort.SelectedIndex = 0

        tpTrackSensorRun.Text = "Run"
        tpFlowSensorRun.Text = "Run"
        tabMain.TabPages.Remove(tpFlowSensorRun)
        tabMain.TabPages.Remove(tpAHRS)

        ctrlTrackSensorRun.SetDevice(Me, device)
        ctrlFlowSensorRun.SetDevice(Me, device)
        ctrlAHRS.SetDevice(Me, device)
        currentRunControl = ctrlTrackSensorRun
        Me.DoubleBuffered = True

        dlgSelectNode.Device = device
    End Sub

    ''' <summary>
    ''' Builds the list name from the VersionInfo assembly version. For version 3.4 the name is
    ''' "v3.4" followed by VersionInfo.SubVersion.
    ''' </summary>
    Private Sub InitConstantList()
        Dim vers = Reflection.Assembly.GetAssembly(GetType(VersionInfo)).GetName.Version


        CompilerHelper.AddAndActivateList(Of CompilerConstantGetSetConfig, CompilerConstantSetCommand, CompilerConstantGetValue)(String.Format("v{0}.{1}{2}", vers.Major, vers.Minor, VersionInfo.SubVersion), CompilerConstantGetSetConfig._EE, CompilerConstantSetCommand._VAR, CompilerConstantGetValue._VAR)
    End Sub
    ''' <summary>
    ''' The list stored in the ConstantsList setting is added to the editor only when its name is
    ''' not blank.
    ''' </summary>
    Private Sub LoadConstantList()
        Dim lst = CompilerConstantsList.FromXmlString(My.Settings.ConstantsList)
        If Not String.IsNullOrWhiteSpace(lst.Name) Then
            syntaxEditor.AddConstantList(lst)
        End If
    End Sub


    Private _isTestingEnvironment As Boolean? = Nothing
    Private deviceUID As Integer = 0
    Private lkLoadAliases As New Object()
    Private frmPinout As PinoutForm = Nothing
    Private isScriptUpdate As Boolean = False
    Private lstSensorCalibration As New List(Of String)
    Private lastVariableRequestArgs As VariableRequestEventArgs = Nothing

    ''' <summary>
    ''' True once a real control board is set, meaning ControlBoardType differs from
    ''' DeviceHelper.UnknownBoard.
    ''' </summary>
    Public Function IsValidTree() As Boolean Implements IRangeEditorSupport.IsValidTree
        Return ControlBoardType <> DeviceHelper.UnknownBoard
    End Function

    Public Function IsOffline() As Boolean Implements IRangeEditorSupport.IsOffline
        Return chkWorkOffline.Checked
    End Function

    Public Function IsInRunTab() As Boolean Implements IRangeEditorSupport.IsInRunTab
        ' Counts as a run tab if any of the three run pages is selected, even though two of them
        ' are removed at construction.
        Return tabMain.SelectedTab Is tpTrackSensorRun OrElse tabMain.SelectedTab Is tpFlowSensorRun OrElse tabMain.SelectedTab Is tpAHRS
    End Function


    Public Function IsScriptUpdating() As Boolean Implements IRangeEditorSupport.IsScriptUpdating
        Return isScriptUpdate
    End Function

#End Region

#Region "My App"

    ''' <summary>
    ''' The order matters. SetBoard resets to the unknown board before LoadSettings runs, and
    ''' connecting comes after settings and button tags are in place.
    ''' </summary>
    Private Sub Roborun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        tabMain.TabPages.Remove(TabTuning)

        lblPortsList.Text = ""
        lblPortStatus.Text = ""
        lblFID.Text = ""
        lblDeviceStatus.Text = "Disconnected"
        lblDeviceStatus.Image = My.Resources.LedResources.Black

        ' Directory.GetFiles throws DirectoryNotFoundException if the Trees folder beside the
        ' executable does not exist.
        Dim fileNames As String() = Directory.GetFiles(TreesPath, "*.xml")

        ddlPowerBoard.Items.Clear()
        ddlPowerBoard.Sorted = True
        ddlPowerBoard.Items.Add(DeviceHelper.UnknownBoard)
        For Each boardFile As String In fileNames
            Dim board As String = Path.GetFileNameWithoutExtension(boardFile)
            ' Files whose names start with RCB, in any letter case, are left out of the
            ' power-board list. Every other tree file name is listed after UnknownBoard.
            If Not board.ToUpper.StartsWith("RCB") Then
                ddlPowerBoard.Items.Add(board)
            End If
        Next
        ' Set once here from the checkbox's state at load, which LoadSettings does not change.
        ddlPowerBoard.Enabled = chkWorkOffline.Checked
        SetBoard(DeviceHelper.UnknownBoard, DeviceHelper.UnknownBoard, "", False)

        Try
            LoadSettings()
        Catch ex As Exception
            ' OK resets and saves the defaults, then loads again without a guard. Cancel runs End,
            ' which stops the process at once, so FormClosed and SaveSettings do not run.
            If MsgBoxResult.Ok = MsgBox("Unable to load configuration." & vbCrLf & "This will reset the setting.", MsgBoxStyle.OkCancel) Then
                My.Settings.Reset()
                My.Settings.Save()
                LoadSettings()
            Else
                End
            End If
        End Try

        ' Pairs each send button with the text box of the same number through its Tag.
        SendButton1.Tag = TxData1
        SendButton2.Tag = TxData2
        SendButton3.Tag = TxData3
        SendButton4.Tag = TxData4
        SendButton5.Tag = TxData5
        SendButton6.Tag = TxData6
        SendButton7.Tag = TxData7
        SendButton8.Tag = TxData8
        SendButton9.Tag = TxData9
        SendButton10.Tag = TxData10


        ' Connects only if the offline box, as set in the designer, is unchecked at this point.
        If Not chkWorkOffline.Checked Then
            device.Connect()
        End If

        ctrlTrackSensorRun.UpdateChartFeeder()
        ctrlFlowSensorRun.UpdateChartFeeder()
        ctrlAHRS.UpdateChartFeeder()

        If My.Computer.Name.ToUpper = "IP700" Then

            emulatorForm = New RenriRel.DeviceEmulator.EmulatorForm()
            emulatorForm.Show()

        End If

    End Sub

    ''' <summary>
    ''' isFormClosed is set before Disconnect, so unplug handling after this point skips the UI
    ''' reset and the lost dialog. Settings are saved while the controls still hold their values.
    ''' </summary>
    Private Sub Roborun_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        isFormClosed = True
        SaveSettings()
        device.Disconnect()
        If emulatorForm IsNot Nothing Then emulatorForm.Dispose()

    End Sub

    ''' <summary>
    ''' Port names of four characters or fewer get an underscore added to their sort key. This keeps
    ''' short names in one group and longer names in another, so "COM10" does not sort between
    ''' "COM1" and "COM2". Because the list is keyed by name, duplicate names appear only once.
    ''' </summary>
    Private Sub device_DeviceCheckStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles device.DeviceCheckStart
        Dim ports As New SortedList(Of String, String)
        For Each p In DeviceHelper.SerialPortNames
            If p.Length > 4 Then
                ports(p) = p
            Else
                ports("_" & p) = p
            End If

        Next

        Dim sb As New StringBuilder()
        sb.Append("Found:")

        For Each k In ports.Keys
            sb.Append(" ")
            sb.Append(ports(k))
        Next

        Dim v = sb.ToString

        If ports.Count = 0 Then
            v = "No COM Port Found"
        End If

        lblPortsList.Text = v
    End Sub

    Private Sub device_DeviceComChecked(ByVal sender As Object, ByVal e As DeviceComCheckedEventArgs) Handles device.DeviceComChecked

        ' The "G" format prints the port status as its enum member name.
        lblPortStatus.Text = e.PortName & " is " & e.PortStatus.ToString("G")

    End Sub

    Private Sub device_DeviceDataRead(ByVal sender As Object, ByVal e As RoborunPlus.DeviceHelpers.DeviceDataReceivedEventArgs) Handles device.DeviceDataRead

        UpdateLog(e.Data)

    End Sub


    ''' <summary>
    ''' The UID is taken from the first integer argument before any handler runs, so it is recorded
    ''' even when a later handler claims the command. The handlers are then tried in a fixed order,
    ''' and the first one returning True ends the search. Changing the order changes which handler
    ''' wins a shared command.
    ''' </summary>
    Private Sub device_DeviceCommand(ByVal sender As Object, ByVal e As DeviceHelpers.DeviceCommandEventArgs) Handles device.DeviceCommand
        If e.CommandText.ToUpper = "UID" Then
            Dim args = TreeHelper.SplitIntegerArgs(e.CommandArguments, ":")
            If args.Count > 0 AndAlso args(0).HasValue Then
                deviceUID = args(0).Value
            End If
        End If

        If HandleRunTabCommands(e) Then
            Return
        End If

        If HandleScriptTabCommands(e) Then
            Return
        End If

        If HandleLeftTreeCommands(e) Then
            Return
        End If

        If HandleRightTreeCommands(e) Then
            Return
        End If

        If HandleConstantsCommands(e) Then
            Return
        End If

    End Sub

    ''' <summary>
    ''' Any open lost dialog is dismissed first. After that the controller-check timer starts,
    ''' emergency stop is enabled and the firmware label is cleared until it is reported again.
    ''' </summary>
    Private Sub device_DevicePlugged(ByVal sender As Object, ByVal e As DeviceHelpers.DeviceEventArgs) Handles device.DevicePlugged
        HideControllerLost()

        lblDeviceStatus.Text = "Connected"
        lblDeviceStatus.Image = My.Resources.LedResources.Green
        device.SendCommand("# C")

        timerCheckController.Enabled = True
        btnEmergencyStop.ImageKey = "Ready"
        btnEmergencyStop.Enabled = True
        lblFID.Text = ""


    End Sub

    ''' <summary>
    ''' The timer stops and any found dialog closes in every case. The status labels, the board
    ''' reset and the lost dialog are skipped once the form has closed.
    ''' </summary>
    Private Sub device_DeviceUnPlugged(ByVal sender As Object, ByVal e As DeviceHelpers.DeviceEventArgs) Handles device.DeviceUnPlugged
        timerCheckController.Enabled = False

        HideControllerFound()

        lblFID.Text = ""
        btnEmergencyStop.ImageKey = "Ready"
        btnEmergencyStop.Enabled = False

        If Not isFormClosed Then
            lblDeviceStatus.Text = "Disconnected"
            lblDeviceStatus.Image = My.Resources.LedResources.Black
            lblPortStatus.Text = ""
            SetBoard(DeviceHelper.UnknownBoard, DeviceHelper.UnknownBoard, "", False)
            If Not isUpdatingFirmware Then
                Beep()

                ShowControllerLost("Sensor has been lost.")
            End If
        End If
    End Sub

#End Region

#Region "Load config"

    ''' <summary>
    ''' Captions are cleared and the three buttons disabled before anything else, so an unknown
    ''' board leaves them off with an empty TreeConfig. Otherwise the tree is loaded and wired to a
    ''' new listener, and its configuration is read from the tree's Tag.
    ''' </summary>
    Private Sub LoadControlBoardConfig(ByVal treeFile As String, ByVal issueCommands As Boolean)


        ctrlTrackSensorRun.ClearCaptions()
        ctrlFlowSensorRun.ClearCaptions()
        ctrlAHRS.ClearCaptions()

        btnUpdateControllerLogic.Enabled = False
        btnUpdateFirmwareUSB.Enabled = False
        btnViewPinout.Enabled = False

        controlBoardConfig = New TreeConfig
        If ControlBoardType <> DeviceHelper.UnknownBoard Then

            leftTreeListener = New TreeCommandListener()

            TreeHelper.LoadTree(treeControlBoard, treeFile)
            TreeHelper.SetupTree(treeControlBoard, leftTreeListener)

            controlBoardConfig = CType(treeControlBoard.Tag, TreeConfig)

            ' The update buttons are enabled only with an open port, while online, and when the
            ' board configuration allows that kind of update.
            btnUpdateControllerLogic.Enabled = device.CurrentPort IsNot Nothing And Not chkWorkOffline.Checked And controlBoardConfig.ControlBoardConfig.UpdateLogicEnabled
            btnUpdateFirmwareUSB.Enabled = device.CurrentPort IsNot Nothing And Not chkWorkOffline.Checked And controlBoardConfig.ControlBoardConfig.UpdateThroughUSB
            ' Captions are built from whatever powerBoardConfig holds at this moment. The order in
            ' which the control and power configs are loaded therefore decides which power
            ' settings the captions show.
            ctrlTrackSensorRun.UpdateCaptions(controlBoardConfig, powerBoardConfig)
            ctrlFlowSensorRun.UpdateCaptions(controlBoardConfig, powerBoardConfig)
            ctrlAHRS.UpdateCaptions(controlBoardConfig, powerBoardConfig)
            btnViewPinout.Enabled = controlBoardConfig.PinoutForm.IsPinoutSet

        End If


    End Sub

    ''' <summary>
    ''' With an unknown power board, the tree is cleared. The power-logic button then depends only
    ''' on having an open port while online.
    ''' </summary>
    Private Sub LoadPowerBoardConfig(ByVal treeFile As String, ByVal issueCommands As Boolean)

        btnUpdatePowerLogic.Enabled = False
        powerBoardConfig = New TreeConfig
        If PowerBoardType = DeviceHelper.UnknownBoard Then
            btnUpdatePowerLogic.Enabled = device.CurrentPort IsNot Nothing And Not chkWorkOffline.Checked
            treePowerBoard.Nodes.Clear()
        Else

            rightTreeListener = New TreeCommandListener()
            TreeHelper.LoadTree(treePowerBoard, treeFile)
            TreeHelper.SetupTree(treePowerBoard, rightTreeListener)

            ' If the tree has no Tag after loading, the empty TreeConfig created above stays in
            ' place.
            If treePowerBoard.Tag IsNot Nothing Then
                powerBoardConfig = CType(treePowerBoard.Tag, TreeConfig)
            End If
            btnUpdatePowerLogic.Enabled = device.CurrentPort IsNot Nothing And Not chkWorkOffline.Checked And powerBoardConfig.PowerBoardConfig.UpdatePowerLogicEnabled

            ' Counts the enabled sliders, from 0 to 2. For example, only Slider2 enabled gives 1,
            ' which is passed to UpdateLeftTreeCheckBoxes.
            Dim powerToShow As Integer = 0
            If powerBoardConfig.PowerBoardConfig.Slider1.Enabled Then powerToShow += 1
            If powerBoardConfig.PowerBoardConfig.Slider2.Enabled Then powerToShow += 1
            UpdateLeftTreeCheckBoxes(powerToShow)

        End If
    End Sub



#End Region

    Friend WithEvents chkWorkOffline As System.Windows.Forms.CheckBox
    Friend WithEvents ddlPowerBoard As System.Windows.Forms.ComboBox
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents timerCheckController As System.Windows.Forms.Timer
    Friend WithEvents btnEmergencyStop As System.Windows.Forms.Button
    Friend WithEvents lblPortsList As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPortStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDeviceStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkControllerAutoConfigure As System.Windows.Forms.CheckBox
    Friend WithEvents lblApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents lblRevision As System.Windows.Forms.Label
    Friend WithEvents lblFID As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnViewPinout As System.Windows.Forms.Button
    Friend WithEvents syntaxEditor As Evrelio.MicroBasic.Editor
    Friend WithEvents LogViewer1 As RoborunPlus.TreeDesigner.UserControls.LogViewerControl
    Friend WithEvents TxData10 As System.Windows.Forms.TextBox
    Friend WithEvents TxData8 As System.Windows.Forms.TextBox
    Friend WithEvents TxData9 As System.Windows.Forms.TextBox
    Friend WithEvents TxData7 As System.Windows.Forms.TextBox
    Friend WithEvents TxData6 As System.Windows.Forms.TextBox
    Friend WithEvents TxData5 As System.Windows.Forms.TextBox
    Friend WithEvents TxData4 As System.Windows.Forms.TextBox
    Friend WithEvents SendButton10 As System.Windows.Forms.Button
    Friend WithEvents TxData3 As System.Windows.Forms.TextBox
    Friend WithEvents SendButton8 As System.Windows.Forms.Button
    Friend WithEvents SendButton9 As System.Windows.Forms.Button
    Friend WithEvents TxData2 As System.Windows.Forms.TextBox
    Friend WithEvents SendButton7 As System.Windows.Forms.Button
    Friend WithEvents TxData1 As System.Windows.Forms.TextBox
    Friend WithEvents SendButton6 As System.Windows.Forms.Button
    Friend WithEvents SendButton5 As System.Windows.Forms.Button
    Friend WithEvents SendButton4 As System.Windows.Forms.Button
    Friend WithEvents SendButton3 As System.Windows.Forms.Button
    Friend WithEvents SendButton2 As System.Windows.Forms.Button
    Friend WithEvents SendButton1 As System.Windows.Forms.Button
    Friend WithEvents btnUpdatePowerLogic As System.Windows.Forms.Button
    Friend WithEvents btnUpdateControllerLogic As System.Windows.Forms.Button
    Friend WithEvents btnUpdateFirmwareUSB As System.Windows.Forms.Button
    Friend WithEvents ddlComPort As System.Windows.Forms.ComboBox
    Private WithEvents treeControlBoard As LidorSystems.IntegralUI.Lists.TreeView
    Friend WithEvents ctrlTrackSensorRun As TrackSensorRunControl
    Friend WithEvents tpFlowSensorRun As System.Windows.Forms.TabPage
    Friend WithEvents ctrlFlowSensorRun As FlowSensorRunControl
    Friend WithEvents tpAHRS As System.Windows.Forms.TabPage
    Friend WithEvents ctrlAHRS As AHRSRunControl

End Class
