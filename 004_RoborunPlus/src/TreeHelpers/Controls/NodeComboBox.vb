Namespace TreeHelpers.Controls

    ''' <summary>
    ''' Chooses a node's value from its lookup list.
    ''' </summary>
    Public Class NodeComboBox
        Inherits ComboBox
        Implements INodeControl

        ''' <summary>
        ''' True while Value is set in code, so OnSelectedIndexChanged does not count that selection
        ''' as a user change.
        ''' </summary>
        Private setting As Boolean

        Public Sub New(ByVal items As List(Of LookupItem), ByVal defaultValue As Integer)
            DropDownStyle = ComboBoxStyle.DropDownList
            Width = 140
            For Each item As LookupItem In items
                Me.Items.Add(item)
            Next
            ' Going through Value leaves Changed False; a default that no item has leaves nothing
            ' selected.
            Value = defaultValue.ToString()
        End Sub

        ''' <summary>
        ''' The chosen item's value; setting a value no item has clears the choice.
        ''' </summary>
        Public Property Value As String Implements INodeControl.Value
            Get
                Dim item As LookupItem = TryCast(SelectedItem, LookupItem)
                If item Is Nothing Then Return ""
                Return item.Value.ToString()
            End Get
            Set(ByVal value As String)
                setting = True
                ' Items match on their value's text against the trimmed input, e.g. " 3" selects
                ' the item of value 3; with no match, FirstOrDefault gives Nothing, which clears
                ' the selection.
                SelectedItem = Items.OfType(Of LookupItem)().FirstOrDefault(Function(i) i.Value.ToString() = value.Trim())
                setting = False
            End Set
        End Property

        Public Property Changed As Boolean Implements INodeControl.Changed

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not setting Then Changed = True
        End Sub
    End Class

End Namespace
