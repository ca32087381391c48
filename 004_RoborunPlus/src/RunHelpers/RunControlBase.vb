Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers
Imports LidorSystems.IntegralUI

''' <summary>
''' What the three run panels share: the "# 10" subscription of the names a panel shows, the
''' replies it takes, the collect and check timers and, on panels that show I/O, the I/O group
''' (digital inputs and outputs, analog and pulse inputs) named after the loaded control board tree.
''' </summary>
Public MustInherit Class RunControlBase
    Inherits UserControl
    Implements IRunControl

    ''' <summary>
    ''' Raised with the clicked digital output LedIndicator as sender.
    ''' </summary>
    Public Event LedClick(ByVal sender As Object, ByVal e As EventArgs)

    Protected form As Roborun
    Protected device As RoboRunDevice
    Private WithEvents timerCollect As New Timer With {.Interval = 100}
    Private WithEvents timerCheck As New Timer With {.Interval = 1000}
    Private lastReply As DateTime = DateTime.MinValue

    ' The I/O group, created by CreateIoGroup; Nothing on a panel without I/O.
    Protected ledInputs As LedView
    Protected ledOutputs As LedIndicatorList
    Protected lstAnalog As ListView
    Protected lstPulse As ListView

    ''' <summary>
    ''' The reply names the panel queries and shows, in query order.
    ''' </summary>
    Protected MustOverride ReadOnly Property QueryNames As String()

    ''' <summary>
    ''' Shows one reply of a name in QueryNames.
    ''' </summary>
    Protected MustOverride Sub ShowValues(ByVal name As String, ByVal values As List(Of Integer?))

    ''' <summary>
    ''' Called on each collect tick: feeds the latest values to the panel's chart.
    ''' </summary>
    Protected Overridable Sub Collect()
    End Sub

    Public Overridable Sub SaveSettings() Implements IRunControl.SaveSettings
    End Sub
    Public Overridable Sub LoadSettings() Implements IRunControl.LoadSettings
    End Sub
    Public Overridable Sub SetChartCongiguration(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig) Implements IRunControl.SetChartCongiguration
    End Sub
    Public Overridable Sub UpdateChartFeeder() Implements IRunControl.UpdateChartFeeder
    End Sub

    Public Sub SetDevice(ByVal sourceForm As Roborun, ByVal sourceDevice As RoboRunDevice) Implements IRunControl.SetDevice
        form = sourceForm
        device = sourceDevice
    End Sub

    Public Function GetQueryString() As String Implements IRunControl.GetQueryString
        ' "?T_?MZ_..._# 10": the device then streams the replies until "# c".
        Return String.Join("_", QueryNames.Select(Function(n) "?" & n)) & "_# 10"
    End Function

    Public Sub SendQueryString() Implements IRunControl.SendQueryString
        lastReply = DateTime.Now
        device.SendCommand(GetQueryString())
    End Sub

    Public Function HandleCommand(ByVal e As DeviceCommandEventArgs) As Boolean Implements IRunControl.HandleCommand
        Dim name = e.CommandText.ToUpper()
        If Not QueryNames.Contains(name) Then Return False
        lastReply = DateTime.Now
        ShowValues(name, TreeHelper.SplitIntegerArgs(e.CommandArguments, ":"))
        Return True
    End Function

    Public Sub EnableCollectTimer(ByVal enabled As Boolean) Implements IRunControl.EnableCollectTimer
        timerCollect.Enabled = enabled
    End Sub

    Public Sub EnableCheckTimer(ByVal enabled As Boolean) Implements IRunControl.EnableCheckTimer
        lastReply = DateTime.Now
        timerCheck.Enabled = enabled
    End Sub

    Private Sub timerCollect_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerCollect.Tick
        Collect()
    End Sub

    ''' <summary>
    ''' The stream stops when the sensor restarts or another program sends "# c": with no reply
    ''' for two seconds the query is sent again, by the panel that is shown only.
    ''' </summary>
    Private Sub timerCheck_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerCheck.Tick
        ' UpdateRunTab sends only in the run tab, online, with a known board.
        If form IsNot Nothing AndAlso Visible AndAlso DateTime.Now.Subtract(lastReply).TotalMilliseconds > 2000 Then
            form.UpdateRunTab()
        End If
    End Sub

#Region "I/O group"
    ''' <summary>
    ''' Creates the I/O group; replies D, DO, AI and PI go to it through ShowIoValues.
    ''' </summary>
    Protected Function CreateIoGroup() As Control
        ledInputs = New LedView With {.Dock = DockStyle.Fill}
        ledOutputs = New LedIndicatorList With {.Dock = DockStyle.Fill, .Count = ledInputs.NumLeds}
        SetOutputs()
        lstAnalog = CreateList()
        lstPulse = CreateList()
        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Right, .Width = 400, .ColumnCount = 1, .RowCount = 4}
        For i = 1 To 4
            table.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
        Next
        table.Controls.Add(CreateGroup("Digital Inputs", ledInputs))
        table.Controls.Add(CreateGroup("Digital Outputs", ledOutputs))
        table.Controls.Add(CreateGroup("Analog Inputs", lstAnalog))
        table.Controls.Add(CreateGroup("Pulse Inputs", lstPulse))
        Return table
    End Function

    Protected Shared Function CreateGroup(ByVal caption As String, ByVal content As Control) As GroupBox
        Dim group As New GroupBox With {.Text = caption, .Dock = DockStyle.Fill}
        group.Controls.Add(content)
        Return group
    End Function

    Private Shared Function CreateList() As ListView
        Dim list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        list.Columns.Add("Input", 200)
        list.Columns.Add("Value", 120)
        Return list
    End Function

    ''' <summary>
    ''' Numbers the output LEDs from 1, as "!D1 n" and the DOut aliases count them, and hands their
    ''' clicks on as LedClick.
    ''' </summary>
    Private Sub SetOutputs()
        For i = 0 To ledOutputs.Items.Count - 1
            Dim led = ledOutputs.Items(i)
            led.BitNumber = i + 1
            RemoveHandler led.LedClick, AddressOf Output_LedClick
            AddHandler led.LedClick, AddressOf Output_LedClick
        Next
    End Sub

    Private Sub Output_LedClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent LedClick(sender, e)
    End Sub

    Protected Function ShowIoValues(ByVal name As String, ByVal values As List(Of Integer?)) As Boolean
        Dim first = If(values.Count > 0, values(0).GetValueOrDefault(), 0)
        Select Case name
            Case "D"
                ledInputs.Value = first
            Case "DO"
                ledOutputs.Value = first
            Case "AI"
                ShowListValues(lstAnalog, values)
            Case "PI"
                ShowListValues(lstPulse, values)
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' One row per value; rows the captions don't name yet are added.
    ''' </summary>
    Private Shared Sub ShowListValues(ByVal list As ListView, ByVal values As List(Of Integer?))
        list.BeginUpdate()
        While list.Items.Count < values.Count
            list.Items.Add("").SubItems.Add("")
        End While
        For i = 0 To values.Count - 1
            list.Items(i).SubItems(1).Text = If(values(i).HasValue, values(i).Value.ToString, "")
        Next
        list.EndUpdate()
    End Sub

    ''' <summary>
    ''' The names of the I/Os under a top-level group of the control board tree: the alias when it
    ''' has one, else the node's caption. Empty when no tree or no such group is loaded.
    ''' </summary>
    Private Function GetIoNames(ByVal group As String) As List(Of String)
        Dim names As New List(Of String)
        Dim tree = CType(form.Controls.Find("treeControlBoard", True).FirstOrDefault(), Lists.TreeView)
        If tree Is Nothing Then Return names
        For Each io As Lists.TreeNode In tree.Nodes
            If io.Text.Trim.ToLower = group Then
                For Each node As Lists.TreeNode In io.Nodes
                    Dim ioName = TreeHelper.GetNodeStringValue(node)
                    names.Add(If(String.IsNullOrEmpty(ioName), node.Text, ioName))
                Next
            End If
        Next
        Return names
    End Function

    Public Overridable Sub UpdateCaptions(ByVal controlBoard As TreeConfig, ByVal powerBoard As TreeConfig) Implements IRunControl.UpdateCaptions
        If ledInputs Is Nothing OrElse form Is Nothing Then Return
        Dim names = GetIoNames("digital inputs")
        If names.Count > 0 Then
            ledInputs.NumLeds = names.Count
            Dim captions As New Specialized.StringCollection
            captions.AddRange(names.ToArray())
            ledInputs.SetCaptions(captions)
        End If
        names = GetIoNames("digital outputs")
        If names.Count > 0 Then
            ledOutputs.Count = names.Count
            SetOutputs()
            For i = 0 To names.Count - 1
                ledOutputs.Items(i).Text = names(i)
            Next
        End If
        SetListCaptions(lstAnalog, GetIoNames("analog inputs"))
        SetListCaptions(lstPulse, GetIoNames("pulse inputs"))
    End Sub

    Private Shared Sub SetListCaptions(ByVal list As ListView, ByVal names As List(Of String))
        If names.Count = 0 Then Return
        list.Items.Clear()
        For Each ioName In names
            list.Items.Add(ioName).SubItems.Add("")
        Next
    End Sub

    Public Overridable Sub ClearCaptions() Implements IRunControl.ClearCaptions
        If ledInputs Is Nothing Then Return
        ledInputs.ClearCaptions()
        ledOutputs.ClearText()
        For Each list In New ListView() {lstAnalog, lstPulse}
            For Each item As ListViewItem In list.Items
                item.Text = ""
            Next
        Next
    End Sub

    Public Overridable Sub ResetListValues() Implements IRunControl.ResetListValues
        If ledInputs Is Nothing Then Return
        ledInputs.Value = 0
        ledOutputs.Value = 0
        For Each list In New ListView() {lstAnalog, lstPulse}
            For Each item As ListViewItem In list.Items
                item.SubItems(1).Text = ""
            Next
        Next
    End Sub
#End Region

End Class
