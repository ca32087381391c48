Namespace TreeHelpers.Controls

    ''' <summary>
    ''' Chooses an action from the lookup list and the channels it applies to. The channel check
    ''' boxes are named by the TagString's last field ("1,2,3,4"); only the first
    ''' MaximumCheckBoxes are shown. The value is the action plus 16 times the channel bits
    ''' (channel box i is bit i), e.g. action 2 on channels 1 and 2 gives 2 + 16 * 3 = 50.
    ''' </summary>
    Public Class NodeCheckComboBox
        Inherits FlowLayoutPanel
        Implements INodeControl

        Private ReadOnly combo As New NodeComboBox(New List(Of LookupItem), 0)
        Private ReadOnly boxes As New List(Of CheckBox)
        Private _maximumCheckBoxes As Integer
        Private setting As Boolean

        Public Sub New(ByVal items As List(Of LookupItem), ByVal channels As String)
            AutoSize = True
            WrapContents = False
            Margin = New Padding(0)
            For Each item As LookupItem In items
                combo.Items.Add(item)
            Next
            AddHandler combo.SelectedIndexChanged, Sub() If Not setting Then Changed = True
            Controls.Add(combo)
            For Each channel As String In channels.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim box As New CheckBox With {.Text = channel.Trim(), .AutoSize = True}
                AddHandler box.CheckedChanged, Sub() If Not setting Then Changed = True
                boxes.Add(box)
                Controls.Add(box)
            Next
            MaximumCheckBoxes = boxes.Count
        End Sub

        ''' <summary>
        ''' How many channel check boxes are shown.
        ''' </summary>
        Public Property MaximumCheckBoxes As Integer
            Get
                Return _maximumCheckBoxes
            End Get
            Set(ByVal value As Integer)
                _maximumCheckBoxes = value
                For i As Integer = 0 To boxes.Count - 1
                    boxes(i).Visible = i < value
                Next
            End Set
        End Property

        Public Property Value As String Implements INodeControl.Value
            Get
                If combo.Value = "" Then Return ""
                Dim mask As Integer = 0
                For i As Integer = 0 To boxes.Count - 1
                    If boxes(i).Checked Then mask = mask Or (1 << i)
                Next
                Return (CInt(combo.Value) + 16 * mask).ToString()
            End Get
            Set(ByVal value As String)
                Dim number As Integer
                Dim isNumber As Boolean = Integer.TryParse(value, number)
                setting = True
                combo.Value = If(isNumber, (number Mod 16).ToString(), "")
                For i As Integer = 0 To boxes.Count - 1
                    boxes(i).Checked = isNumber AndAlso ((number \ 16) And (1 << i)) <> 0
                Next
                setting = False
            End Set
        End Property

        Public Property Changed As Boolean Implements INodeControl.Changed
    End Class

End Namespace
