Imports System.IO.Ports
Imports System.Reflection
Imports RoborunPlus
Imports RoborunPlus.DeviceHelpers

''' <summary>
''' The run panels as Roborun joins them: replies come in as the DeviceCommandEventArgs
''' RoboRunDevice raises, LED clicks go out through Roborun's device over the null modem.
''' </summary>
Public Class RunTests
    ''' <summary>
    ''' Splits the reply at "=" into the name and argument text, so "AI=20:30::50" gives name "AI"
    ''' and arguments "20:30::50"; the line must contain "=", and any text after a second "=" is
    ''' dropped.
    ''' </summary>
    Private Shared Function Reply(ByVal line As String) As DeviceCommandEventArgs
        Dim parts = line.Split("="c)
        Return New DeviceCommandEventArgs(line, parts(0), parts(1))
    End Function

    ''' <summary>
    ''' Searches depth first and adds each child before that child's own descendants, so index 0 is
    ''' the first match in control order; the parent itself is never included.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    <Fact>
    Public Sub PanelsQueryAndShowTheirReplies()
        OnUiThread(
            Sub()
                ' These query strings are compared character for character, so any change to a
                ' panel's request order or suffix must be made here too.
                Assert.Equal("?EO_# 10", New AHRSRunControl().GetQueryString())
                Assert.Equal("?MM_?EO_?FS_?FF_?D_?DO_?AI_?PI_# 10", New FlowSensorRunControl().GetQueryString())
                Dim panel As New TrackSensorRunControl()
                Assert.Equal("?T_?MZ_?FS_?FF_?D_?DO_?AI_?PI_# 10", panel.GetQueryString())

                ' The empty third field in "20:30::50" keeps its position, so the third analog row
                ' becomes "" instead of taking the 50.
                Assert.True(panel.HandleCommand(Reply("AI=20:30::50")))
                ' The lowercase "do" is still handled; 5 is binary 0101, so outputs 1 and 3 turn
                ' on and outputs 2 and 4 stay off, as checked below.
                Assert.True(panel.HandleCommand(Reply("do=5")))
                ' An unhandled reply returns False, which lets the caller offer it to another
                ' handler.
                Assert.False(panel.HandleCommand(Reply("trn=RCB100:FLW100")))
                ' This takes the first ListView in depth-first order and treats it as the analog
                ' input list.
                Dim analog = Find(Of ListView)(panel)(0)
                Assert.Equal({"20", "30", "", "50"}, analog.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                Dim outputs = Find(Of LedIndicatorList)(panel)(0)
                Assert.Equal(New LedStates() {LedStates.On, LedStates.Off, LedStates.On, LedStates.Off}, outputs.Items.Take(4).Select(Function(l) l.State).ToArray())

                ' After the reset, the value cells are emptied and the LEDs are turned off, so
                ' none of the replies above remain on screen.
                panel.ResetListValues()
                Assert.Equal("", analog.Items(0).SubItems(1).Text)
                Assert.Equal(LedStates.Off, outputs.Items(0).State)
            End Sub)
    End Sub

    <Fact>
    Public Sub BoardChangeOnTheRunTabShowsTheNewRunView()
        OnUiThread(
            Sub()
                Using form As New Roborun()
                    ' Offline, as a user who picks the board by hand; no sensor was found.
                    form.Show()
                    Application.DoEvents()
                    ' Offline mode keeps the form from needing a connected sensor before the board
                    ' is picked.
                    form.chkWorkOffline.Checked = True
                    form.tabMain.SelectedTab = form.tpTrackSensorRun
                    form.ddlPowerBoard.SelectedItem = "FLW100"
                    ' WinForms raises SelectionChangeCommitted only for a user's pick, not when
                    ' SelectedItem is set in code, so the protected raiser is invoked by
                    ' reflection to stand in for the user.
                    GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.ddlPowerBoard, {EventArgs.Empty})
                    ' Lets the tab switch that the handler queued run before the asserts read the
                    ' selected tab.
                    Application.DoEvents()
                    ' Choosing FLW100 while the track sensor run tab is open replaces it with the
                    ' flow sensor run tab.
                    Assert.Same(form.tpFlowSensorRun, form.tabMain.SelectedTab)
                    Assert.True(form.tpFlowSensorRun.Visible)
                End Using
            End Sub)
    End Sub

    ''' <summary>The next "!" command the peer reads; discovery probes from other devices are skipped.</summary>
    Private Shared Function NextOutputCommand(ByVal peer As SerialPort) As String
        Dim line As String
        Do
            ' ReadTo blocks for up to the peer's ReadTimeout and throws a TimeoutException if no
            ' carriage return arrives, so a missing command fails the test instead of hanging it.
            line = peer.ReadTo(vbCr)
        Loop Until line.StartsWith("!")
        Return line
    End Function

    <Fact>
    Public Sub LedClickTogglesTheOutputThroughRoborun()
        OnUiThread(
            Sub()
                ' The null modem links the two ends, so whatever the form writes to port can be
                ' read from peer; Using closes both ports and the form.
                Using form As New Roborun(), port As New SerialPort(TestPorts.ProgramPort), peer As New SerialPort(TestPorts.PeerPort)
                    port.Open()
                    peer.Open()
                    peer.ReadTimeout = 2000
                    ' The device is read through its non-public property so the test can reach the
                    ' instance the form uses.
                    Dim device = CType(GetType(Roborun).GetProperty("device", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), RoboRunDevice)
                    ' The opened port is placed straight into the device's field, so commands
                    ' reach the null modem without a discovery or connect step.
                    GetType(RoboRunDevice).GetField("_currentPort", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(device, port)
                    Dim panel = CType(form.Controls.Find("ctrlTrackSensorRun", True)(0), TrackSensorRunControl)
                    ' The second LED, at index 1, stands for output 2, which is why the commands
                    ' below end in " 2".
                    Dim led = Find(Of LedIndicatorList)(panel)(0).Items(1)
                    Dim click = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)

                    click.Invoke(led, {EventArgs.Empty})
                    ' The LED starts off, so the click asks to set the output: "!D1 2".
                    Assert.Equal("!D1 2", NextOutputCommand(peer))
                    ' DO=2 is binary 10, which turns on bit 1, the LED just clicked; the next
                    ' click then clears the output with "!D0 2".
                    panel.HandleCommand(Reply("DO=2"))
                    click.Invoke(led, {EventArgs.Empty})
                    Assert.Equal("!D0 2", NextOutputCommand(peer))

                    ' The emergency stop (hidden on the form) stops the drive and shows it.
                    click.Invoke(form.btnEmergencyStop, {EventArgs.Empty})
                    Assert.Equal("!EX", NextOutputCommand(peer))
                    Assert.Equal("Stopped", form.btnEmergencyStop.ImageKey)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SlidingBufferKeepsTheNewestOldestFirst()
        ' The buffer has a capacity of three.
        Dim buffer As New SlidingBuffer(Of Integer)(3)
        buffer.Add(1)
        buffer.Add(2)
        ' Below capacity, only the items actually added are listed.
        Assert.Equal({1, 2}, buffer.ToList())
        ' Fill puts 0 in every slot: [0,0,0], then 3 gives [0,0,3] and 4 gives [0,3,4], so the
        ' oldest is dropped first.
        buffer.Fill(0)
        buffer.Add(3)
        buffer.Add(4)
        Assert.Equal({0, 3, 4}, buffer.ToList())
        buffer.Add(5)
        buffer.Add(6)
        ' Adding 5 and 6 leaves [4,5,6], and Reverse lists them newest first.
        Assert.Equal({6, 5, 4}, buffer.Reverse())
    End Sub

    <Fact>
    Public Sub LedIndicatorListValueSetsOneLedPerBit()
        OnUiThread(
            Sub()
                Dim list As New LedIndicatorList With {.Count = 3}
                ' Bits 0 and 2 of &H80000005 are set, which gives On, Off, On; the high bit lies
                ' past the three LEDs set by Count, so it has no LED to light.
                list.Value = &H80000005
                Assert.Equal(New LedStates() {LedStates.On, LedStates.Off, LedStates.On}, list.Items.Select(Function(l) l.State).ToArray())
            End Sub)
    End Sub
End Class
