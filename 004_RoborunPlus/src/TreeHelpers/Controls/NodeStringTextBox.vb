Namespace TreeHelpers.Controls

    ''' <summary>
    ''' Edits a node's value as free text.
    ''' </summary>
    Public Class NodeStringTextBox
        Inherits TextBox
        Implements INodeControl
    End Class

End Namespace
