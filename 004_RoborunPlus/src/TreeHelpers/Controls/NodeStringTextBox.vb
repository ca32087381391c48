Namespace TreeHelpers.Controls

    ''' <summary>
    ''' Edits a node's value as free text.
    ''' </summary>
    Public Class NodeStringTextBox
        Inherits TextBox
        Implements INodeControl

        ''' <summary>
        ''' True only while the Value setter writes Text, so OnTextChanged can tell a value loaded
        ''' into the box from a user's edit.
        ''' </summary>
        Private setting As Boolean

        Public Sub New()
            Width = 120
        End Sub

        Public Property Value As String Implements INodeControl.Value
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                ' Without this flag, filling the box from the sensor or a profile would mark it
                ' changed; SetNodeText sets Changed itself right after.
                setting = True
                Text = value
                setting = False
            End Set
        End Property

        Public Property Changed As Boolean Implements INodeControl.Changed

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            ' Nothing here clears the mark; callers reset it.
            If Not setting Then Changed = True
        End Sub
    End Class

End Namespace
