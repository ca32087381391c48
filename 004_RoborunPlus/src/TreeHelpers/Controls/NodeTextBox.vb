Namespace TreeHelpers.Controls

    ''' <summary>
    ''' Edits a node's integer value; on leaving, a number outside Min..Max is brought into range.
    ''' </summary>
    Public Class NodeTextBox
        Inherits NodeStringTextBox

        Public Property Minimum As Integer
        Public Property Maximum As Integer

        Public Sub New(ByVal minimum As Integer, ByVal maximum As Integer)
            Me.Minimum = minimum
            Me.Maximum = maximum
            Width = 70
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            MyBase.OnLeave(e)
            Dim number As Integer
            If Integer.TryParse(Text, number) Then
                Dim inRange As Integer = Math.Max(Minimum, Math.Min(Maximum, number))
                If inRange <> number Then Text = inRange.ToString()
            End If
        End Sub
    End Class

End Namespace
