Imports LidorSystems.IntegralUI
Imports RoborunPlus.TreeHelpers.Controls

Namespace TreeHelpers

    ''' <summary>
    ''' Loads board trees from their files, gives each node its edit control, and turns the nodes
    ''' into sensor commands and profile data.
    ''' </summary>
    ''' <remarks>
    ''' A tree file is
    ''' &lt;Tree Prefix="C" UpdateLogic="false" UpdateThroughUSB="false" PowerLogic="false"
    '''   Slider1="true" Slider2="false" Pinout="true"&gt;
    '''   &lt;Lookup Name="DIN_LEVEL"&gt;&lt;Item Value="0" Text="Active High" /&gt;...&lt;/Lookup&gt;
    '''   &lt;Node Text="Commands"&gt;&lt;Node Text="Priority 1" TagString="370;..." /&gt;...&lt;/Node&gt;
    ''' &lt;/Tree&gt;
    ''' Every attribute of Tree may be left out (false, or no prefix).
    ''' </remarks>
    Public NotInheritable Class TreeHelper

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Replaces the tree's nodes with the file's; tree.Tag gets a TreeConfig with the file's
        ''' settings and lookups.
        ''' </summary>
        Public Shared Sub LoadTree(ByVal tree As Lists.TreeView, ByVal file As String)
            Dim doc As XDocument = XDocument.Load(file)
            Dim root As XElement = doc.Root
            Dim config As New TreeConfig
            config.Prefix = If(CStr(root.Attribute("Prefix")), "")
            config.ControlBoardConfig.UpdateLogicEnabled = IsSet(root, "UpdateLogic")
            config.ControlBoardConfig.UpdateThroughUSB = IsSet(root, "UpdateThroughUSB")
            config.PowerBoardConfig.UpdatePowerLogicEnabled = IsSet(root, "PowerLogic")
            config.PowerBoardConfig.Slider1.Enabled = IsSet(root, "Slider1")
            config.PowerBoardConfig.Slider2.Enabled = IsSet(root, "Slider2")
            config.PinoutForm.IsPinoutSet = IsSet(root, "Pinout")
            For Each lookup As XElement In root.Elements("Lookup")
                Dim items As New List(Of LookupItem)
                For Each item As XElement In lookup.Elements("Item")
                    items.Add(New LookupItem With {.Value = CInt(item.Attribute("Value")), .Text = CStr(item.Attribute("Text"))})
                Next
                config.Lookups(CStr(lookup.Attribute("Name"))) = items
            Next

            tree.SuspendUpdate()
            tree.Nodes.Clear()
            For Each element As XElement In root.Elements("Node")
                tree.Nodes.Add(ReadNode(element))
            Next
            tree.Tag = config
            tree.ResumeUpdate()
        End Sub

        Private Shared Function IsSet(ByVal element As XElement, ByVal name As String) As Boolean
            Dim value As String = CStr(element.Attribute(name))
            Return value IsNot Nothing AndAlso value.Trim().ToLower() = "true"
        End Function

        Private Shared Function ReadNode(ByVal element As XElement) As Lists.TreeNode
            Dim node As New Lists.TreeNode(If(CStr(element.Attribute("Text")), ""))
            node.TagString = If(CStr(element.Attribute("TagString")), "")
            For Each child As XElement In element.Elements("Node")
                node.Nodes.Add(ReadNode(child))
            Next
            Return node
        End Function

        ''' <summary>
        ''' Gives every node with a TagString its NodeConfig (in Tag) and edit control, and lets the
        ''' listener know the command nodes. Afterwards tree.Tag is a TreeConfig.
        ''' </summary>
        Public Shared Sub SetupTree(ByVal tree As Lists.TreeView, ByVal listener As TreeCommandListener)
            Dim config As TreeConfig = TryCast(tree.Tag, TreeConfig)
            If config Is Nothing Then
                config = New TreeConfig
                tree.Tag = config
            End If
            tree.SuspendUpdate()
            For Each node As Lists.TreeNode In AllNodes(tree.Nodes)
                If String.IsNullOrEmpty(node.TagString) Then Continue For
                Dim nodeConfig As NodeConfig = NodeConfig.Parse(node.TagString, config.Prefix)
                If nodeConfig Is Nothing Then Continue For
                node.Tag = nodeConfig
                node.Control = CreateControl(nodeConfig, config, node)
                node.Text = nodeConfig.EditCaption.Replace("%Control%", "").Trim()
                If nodeConfig.Command.CommandText <> "" Then
                    listener.RegisterNode(nodeConfig.Command.CommandText, node)
                End If
            Next
            tree.ResumeUpdate()
        End Sub

        Private Shared Function CreateControl(ByVal nodeConfig As NodeConfig, ByVal config As TreeConfig, ByVal node As Lists.TreeNode) As Control
            Select Case nodeConfig.ControlType
                Case ControlType.NodeTextBox
                    Return New NodeTextBox(nodeConfig.Min, nodeConfig.Max)
                Case ControlType.NodeComboBox
                    Return New NodeComboBox(config.GetLookup(nodeConfig.Lookup), nodeConfig.Min)
                Case ControlType.NodeCheckComboBox
                    Return New NodeCheckComboBox(config.GetLookup(nodeConfig.Lookup), nodeConfig.Values)
                Case ControlType.NodeRangeEditor
                    Return New NodeRangeEditor(node, nodeConfig)
                Case Else
                    Return New NodeStringTextBox()
            End Select
        End Function

        ''' <summary>
        ''' All nodes below the collection, parents before their children, in tree order.
        ''' </summary>
        Private Shared Iterator Function AllNodes(ByVal nodes As Lists.TreeNodeCollection) As IEnumerable(Of Lists.TreeNode)
            For Each node As Lists.TreeNode In nodes
                Yield node
                For Each child As Lists.TreeNode In AllNodes(node.Nodes)
                    Yield child
                Next
            Next
        End Function

        Private Shared Function GetCommand(ByVal node As Lists.TreeNode) As DeviceCommand
            Dim config As NodeConfig = TryCast(node.Tag, NodeConfig)
            If config Is Nothing OrElse config.Command Is Nothing OrElse config.Command.CommandText = "" Then Return Nothing
            Return config.Command
        End Function

        ''' <summary>
        ''' Splits "1:x:3" into 1, Nothing, 3: every field is kept, unparsable ones as Nothing.
        ''' </summary>
        Public Shared Function SplitIntegerArgs(ByVal args As String, ByVal separator As String) As List(Of Integer?)
            Dim result As New List(Of Integer?)
            For Each s In args.Split(New String() {separator}, StringSplitOptions.None)
                Dim v As Integer
                If Integer.TryParse(s, v) Then result.Add(v) Else result.Add(Nothing)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Shows at most count channel check boxes on every check combo box of the tree.
        ''' </summary>
        Public Shared Sub SetMaximumCheckBoxes(ByVal tree As Lists.TreeView, ByVal count As Integer)
            For Each node As Lists.TreeNode In AllNodes(tree.Nodes)
                Dim box As NodeCheckComboBox = TryCast(node.Control, NodeCheckComboBox)
                If box IsNot Nothing Then box.MaximumCheckBoxes = count
            Next
        End Sub

        ''' <summary>
        ''' The read command of every command node, in tree order.
        ''' </summary>
        Public Shared Function GetRequestCommands(ByVal tree As Lists.TreeView) As Specialized.StringCollection
            Dim commands As New Specialized.StringCollection
            For Each node As Lists.TreeNode In AllNodes(tree.Nodes)
                Dim command As DeviceCommand = GetCommand(node)
                If command IsNot Nothing Then commands.Add(command.GetRequestCommand())
            Next
            Return commands
        End Function

        ''' <summary>
        ''' The write command of every command node that has a value, or only of the changed ones
        ''' when updatedOnly is set. With markUnchanged the nodes then count as unchanged.
        ''' </summary>
        Public Shared Function GetSetCommands(ByVal tree As Lists.TreeView, ByVal updatedOnly As Boolean, ByVal markUnchanged As Boolean) As Specialized.StringCollection
            Dim commands As New Specialized.StringCollection
            For Each node As Lists.TreeNode In AllNodes(tree.Nodes)
                Dim command As DeviceCommand = GetCommand(node)
                Dim control As INodeControl = TryCast(node.Control, INodeControl)
                If command Is Nothing OrElse control Is Nothing Then Continue For
                If updatedOnly AndAlso Not control.Changed Then Continue For
                If control.Value = "" Then Continue For
                commands.Add(command.GetSetCommand(control.Value))
                If markUnchanged Then control.Changed = False
            Next
            Return commands
        End Function

        ''' <summary>
        ''' The value of every node with an edit control, for a profile.
        ''' </summary>
        Public Shared Function GetDataTree(ByVal tree As Lists.TreeView) As TreeData
            Dim data As New TreeData
            AddData(data, tree.Nodes, "")
            Return data
        End Function

        Private Shared Sub AddData(ByVal data As TreeData, ByVal nodes As Lists.TreeNodeCollection, ByVal path As String)
            For i As Integer = 0 To nodes.Count - 1
                Dim node As Lists.TreeNode = nodes(i)
                Dim nodePath As String = path & i
                If TypeOf node.Control Is INodeControl AndAlso Not TypeOf node.Control Is NodeRangeEditor Then
                    Dim command As DeviceCommand = GetCommand(node)
                    data.Items.Add(New TreeDataItem With {.Path = nodePath, .Command = If(command Is Nothing, Nothing, command.CommandText), .Value = GetNodeStringValue(node)})
                End If
                AddData(data, node.Nodes, nodePath & ".")
            Next
        End Sub

        ''' <summary>
        ''' Puts a profile's values into the tree, marked changed so the next save sends them. Items
        ''' whose path matches no node with an edit control are skipped.
        ''' </summary>
        Public Shared Sub UpdateTreeWithData(ByVal tree As Lists.TreeView, ByVal data As TreeData)
            If data Is Nothing Then Return
            For Each item As TreeDataItem In data.Items
                Dim nodes As Lists.TreeNodeCollection = tree.Nodes
                Dim node As Lists.TreeNode = Nothing
                For Each part As String In If(item.Path, "").Split("."c)
                    Dim index As Integer
                    If Not Integer.TryParse(part, index) OrElse index < 0 OrElse index >= nodes.Count Then
                        node = Nothing
                        Exit For
                    End If
                    node = nodes(index)
                    nodes = node.Nodes
                Next
                If node IsNot Nothing AndAlso TypeOf node.Control Is INodeControl Then
                    SetNodeText(node, If(item.Value, ""), True)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The node's value, or "" when it has no edit control.
        ''' </summary>
        Public Shared Function GetNodeStringValue(ByVal node As Lists.TreeNode) As String
            Dim control As INodeControl = TryCast(node.Control, INodeControl)
            If control Is Nothing Then Return ""
            Return control.Value
        End Function

        Public Shared Sub SetNodeChanged(ByVal node As Lists.TreeNode, ByVal changed As Boolean)
            Dim control As INodeControl = TryCast(node.Control, INodeControl)
            If control IsNot Nothing Then control.Changed = changed
        End Sub

        ''' <summary>
        ''' Shows the value in the node's edit control and sets its changed mark.
        ''' </summary>
        Public Shared Sub SetNodeText(ByVal node As Lists.TreeNode, ByVal text As String, ByVal changed As Boolean)
            Dim control As INodeControl = TryCast(node.Control, INodeControl)
            If control Is Nothing Then Return
            control.Value = text
            control.Changed = changed
        End Sub

    End Class

End Namespace
