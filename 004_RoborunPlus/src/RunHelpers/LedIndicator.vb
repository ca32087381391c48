''' <summary>
''' One LED with a caption. BitNumber is the output or input it shows; clicking raises LedClick.
''' </summary>
Public Class LedIndicator
    Inherits Control

    Public Event LedClick(ByVal sender As Object, ByVal e As EventArgs)

    Private _state As LedStates = LedStates.Off

    Public Property State As LedStates
        Get
            Return _state
        End Get
        Set(ByVal value As LedStates)
            ' Repaints only when the state really changes, so setting the same state on every
            ' reply costs no redraw.
            If _state <> value Then
                _state = value
                Invalidate()
            End If
        End Set
    End Property

    Public Property BitNumber As Integer

    Public Sub New()
        ' UserPaint with double buffering lets OnPaint draw the whole control without flicker;
        ' ResizeRedraw repaints on resize, since image and caption are placed from Height and
        ' Width.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Size = New Size(67, 20)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        RaiseEvent LedClick(Me, e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim image As Bitmap = If(State = LedStates.On, My.Resources.LedResources.Red, My.Resources.LedResources.Black)
        ' The LED is drawn square, no larger than the image or the control; e.g. a 16-pixel image
        ' in a 20-pixel control is drawn 16 by 16 at top 2.
        Dim size As Integer = Math.Min(image.Height, Height)
        e.Graphics.DrawImage(image, New Rectangle(0, (Height - size) \ 2, size, size))
        Dim format As New StringFormat With {.LineAlignment = StringAlignment.Center}
        Using brush As New SolidBrush(ForeColor)
            e.Graphics.DrawString(Text, Font, brush, New RectangleF(size + 2, 0, Width - size - 2, Height), format)
        End Using
    End Sub
End Class
