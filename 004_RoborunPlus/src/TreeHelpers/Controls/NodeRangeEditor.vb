Imports LidorSystems.IntegralUI

Namespace TreeHelpers.Controls

    ''' <summary>
    ''' Sets an input's Min, Center and Max (the node's three child nodes) from the live readings:
    ''' while Capture is down the input is queried ("?AI" or "?PI") and its lowest and highest
    ''' readings kept; releasing Capture writes them to Min and Max and their middle to Center.
    ''' The TagString's last field "index/min,center,max ids" names the input (from 0); a lookup
    ''' starting with "PIN" means a pulse input, any other an analog input.
    ''' </summary>
    Public Class NodeRangeEditor
        Inherits FlowLayoutPanel
        Implements INodeControl

        Private ReadOnly node As Lists.TreeNode
        Private ReadOnly inputIndex As Integer
        Private ReadOnly editorType As RangeEditorType
        Private ReadOnly chkCapture As New CheckBox With {.Text = "Capture", .Appearance = Appearance.Button, .AutoSize = True}
        Private ReadOnly timer As New Timer With {.Interval = 200}
        Private low As Integer?
        Private high As Integer?

        Public Sub New(ByVal node As Lists.TreeNode, ByVal config As NodeConfig)
            Me.node = node
            AutoSize = True
            Margin = New Padding(0)
            Integer.TryParse(config.Values.Split("/"c)(0), inputIndex)
            editorType = If(config.Lookup.ToUpper().StartsWith("PIN"), RangeEditorType.PulseInput, RangeEditorType.AnalogInput)
            Controls.Add(chkCapture)
            AddHandler chkCapture.CheckedChanged, AddressOf chkCapture_CheckedChanged
            AddHandler timer.Tick, AddressOf timer_Tick
        End Sub

        Private ReadOnly Property Support As IRangeEditorSupport
            Get
                Return TryCast(FindForm(), IRangeEditorSupport)
            End Get
        End Property

        Private Sub chkCapture_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If chkCapture.Checked Then
                Dim s As IRangeEditorSupport = Support
                If s Is Nothing OrElse Not s.IsValidTree() OrElse s.IsOffline() OrElse s.IsScriptUpdating() Then
                    chkCapture.Checked = False
                    Return
                End If
                low = Nothing
                high = Nothing
                s.GetLiveInput(editorType)
                timer.Start()
            Else
                timer.Stop()
                If low.HasValue AndAlso node.Nodes.Count >= 3 Then
                    TreeHelper.SetNodeText(node.Nodes(0), low.Value.ToString(), True)
                    TreeHelper.SetNodeText(node.Nodes(1), ((low.Value + high.Value) \ 2).ToString(), True)
                    TreeHelper.SetNodeText(node.Nodes(2), high.Value.ToString(), True)
                End If
            End If
        End Sub

        Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim s As IRangeEditorSupport = Support
            If s Is Nothing Then Return
            For Each reading As String In s.GetLiveInput(editorType)
                Dim values As List(Of Integer?) = TreeHelper.SplitIntegerArgs(reading, ":")
                If inputIndex < values.Count AndAlso values(inputIndex).HasValue Then
                    Dim v As Integer = values(inputIndex).Value
                    If Not low.HasValue OrElse v < low.Value Then low = v
                    If Not high.HasValue OrElse v > high.Value Then high = v
                End If
            Next
            ' The run tab's own queries feed the readings there; elsewhere the input is asked here.
            If Not s.IsInRunTab() Then
                s.SendCommand(If(editorType = RangeEditorType.PulseInput, "?PI", "?AI"))
            End If
        End Sub

        ''' <summary>
        ''' The child values "min:center:max"; the editor holds no value of its own.
        ''' </summary>
        Public Property Value As String Implements INodeControl.Value
            Get
                Return String.Join(":", node.Nodes.Cast(Of Lists.TreeNode)().Select(Function(n) TreeHelper.GetNodeStringValue(n)))
            End Get
            Set(ByVal value As String)
            End Set
        End Property

        Public Property Changed As Boolean Implements INodeControl.Changed
    End Class

End Namespace
