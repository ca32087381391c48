Imports System.IO
Imports System.Xml.Serialization
Imports LidorSystems.IntegralUI
Imports RoborunPlus.TreeHelpers

''' <summary>
''' The configuration trees: the shipped board file, the sensor commands, replies and profiles.
''' </summary>
Public Class TreeTests

    ''' <summary>
    ''' The board file is read from the "Trees" folder next to the helper's assembly; SetupTree runs
    ''' after LoadTree and links the loaded nodes to the listener.
    ''' </summary>
    Private Shared Function LoadFlw100(ByVal listener As TreeCommandListener) As Lists.TreeView
        Dim tree As New Lists.TreeView
        TreeHelper.LoadTree(tree, Path.Combine(Path.GetDirectoryName(GetType(TreeHelper).Assembly.Location), "Trees", "FLW100.xml"))
        TreeHelper.SetupTree(tree, listener)
        Return tree
    End Function

    <Fact>
    Public Sub ShippedBoardFileGivesConfigNodesAndRequests()
        OnUiThread(
            Sub()
                Dim tree = LoadFlw100(New TreeCommandListener)
                ' Loading puts the board's configuration object in the tree's Tag.
                Dim config = Assert.IsType(Of TreeConfig)(tree.Tag)
                Assert.True(config.PinoutForm.IsPinoutSet)
                Assert.Equal({"Commands", "Digital Inputs", "Digital Outputs", "Analog Inputs", "Pulse Inputs"}, tree.Nodes.Cast(Of Lists.TreeNode).Select(Function(n) n.Text))
                Dim requests = TreeHelper.GetRequestCommands(tree)
                ' 117 nodes carry a TagString; the 9 range editors (id -1) have no command.
                Assert.Equal(108, requests.Count)
                Assert.Equal("~C370", requests(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub ReplyFillsNodeAndOnlyChangedNodesAreSet()
        OnUiThread(
            Sub()
                Dim listener As New TreeCommandListener
                Dim tree = LoadFlw100(listener)
                Dim watchdog = tree.Nodes(0).Nodes(1).Nodes(0).Nodes(0)
                ' A reply with False fills the node without marking it changed, which is why the
                ' set-command list below is empty.
                Assert.True(listener.ProcessCommand("~C380=25", False))
                Assert.True(listener.ProcessCommand("~C370=1", False))
                ' An id that matches no node returns False.
                Assert.False(listener.ProcessCommand("~C999=1", False))
                Assert.Equal("25", TreeHelper.GetNodeStringValue(watchdog))
                Assert.Empty(TreeHelper.GetSetCommands(tree, True, True))
                ' With True, the node is marked changed, so the reply "~C40=50" becomes the set
                ' command "^C40 50".
                Assert.True(listener.ProcessCommand("~C40=50", True))
                Assert.Equal({"^C40 50"}, TreeHelper.GetSetCommands(tree, True, True).Cast(Of String))
                ' Sending marks the nodes unchanged.
                Assert.Empty(TreeHelper.GetSetCommands(tree, True, True))
                ' A pick in a list counts as changed, whether or not the list commits it (a keyboard pick under Mono doesn't).
                CType(tree.Nodes(0).Nodes(0).Nodes(0).Control, ComboBox).SelectedIndex = 3
                ' Index 3 of the list becomes the value in "^C370 3".
                Assert.Equal({"^C370 3"}, TreeHelper.GetSetCommands(tree, True, True).Cast(Of String))
                ' With both flags False, unchanged nodes are included too, such as 380, which was
                ' filled earlier with False.
                Assert.Contains("^C380 25", TreeHelper.GetSetCommands(tree, False, False).Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub ProfileRoundTripsThroughXml()
        OnUiThread(
            Sub()
                Dim listener As New TreeCommandListener
                Dim source = LoadFlw100(listener)
                listener.ProcessCommand("~C380=42", False)
                listener.ProcessCommand("~C0=1", False)
                ' The profile holds a data snapshot of the source tree, not its controls.
                Dim profile As New DeviceProfile With {.FirmwareID = "1.2a", .ControlBoardTree = TreeHelper.GetDataTree(source)}
                Dim ser As New XmlSerializer(GetType(DeviceProfile))
                Dim text As New StringWriter
                ser.Serialize(text, profile)
                Dim loaded = DirectCast(ser.Deserialize(New StringReader(text.ToString())), DeviceProfile)

                Dim target = LoadFlw100(New TreeCommandListener)
                ' The values are applied to a freshly loaded tree, so the asserts cannot be
                ' passing on values left over from the source tree.
                TreeHelper.UpdateTreeWithData(target, loaded.ControlBoardTree)
                Assert.Equal("1.2a", loaded.FirmwareID)
                ' Loaded values count as changed, so a save sends them.
                Dim sets = TreeHelper.GetSetCommands(target, True, False).Cast(Of String).ToList()
                Assert.Contains("^C380 42", sets)
                Assert.Contains("^C0 1", sets)
            End Sub)
    End Sub

    <Fact>
    Public Sub SplitIntegerArgsKeepsPositions()
        ' Each piece keeps its position: "x" is not an integer and gives Nothing, and "-3" keeps
        ' its sign.
        Assert.Equal(New Integer?() {1, Nothing, -3}, TreeHelper.SplitIntegerArgs("1:x:-3", ":").ToArray())
        ' An empty string still yields one piece, which is Nothing.
        Assert.Equal(New Integer?() {Nothing}, TreeHelper.SplitIntegerArgs("", ":").ToArray())
        ' The space after the comma does not stop "7" from being parsed.
        Assert.Equal(New Integer?() {5, 7}, TreeHelper.SplitIntegerArgs("5, 7", ",").ToArray())
    End Sub

End Class
