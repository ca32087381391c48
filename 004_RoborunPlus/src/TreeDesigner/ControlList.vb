Namespace TreeDesigner.UserControls

    ''' <summary>
    ''' A panel holding a list of controls of one type, laid out in order from left to right and
    ''' wrapping. Items is the list, in display order.
    ''' </summary>
    Public Class ControlList(Of T As {Control, New})
        Inherits FlowLayoutPanel

        Private ReadOnly _items As New List(Of T)

        Public ReadOnly Property Items As List(Of T)
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' Sets the number of controls, adding new ones at the end or removing the last ones.
        ''' </summary>
        Public Property Count As Integer
            Get
                Return _items.Count
            End Get
            Set(ByVal value As Integer)
                While _items.Count < value
                    Dim item As New T
                    _items.Add(item)
                    Controls.Add(item)
                End While
                While _items.Count > value
                    Dim item = _items(_items.Count - 1)
                    _items.RemoveAt(_items.Count - 1)
                    Controls.Remove(item)
                    item.Dispose()
                End While
            End Set
        End Property

    End Class

End Namespace
