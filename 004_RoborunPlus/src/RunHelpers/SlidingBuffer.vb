''' <summary>
''' A fixed-size buffer that keeps the newest items: adding to a full buffer drops the oldest one.
''' It enumerates from the oldest item to the newest.
''' </summary>
Public Class SlidingBuffer(Of T)
    Implements IEnumerable(Of T)

    Private ReadOnly items As T()
    Private start As Integer = 0
    Private count As Integer = 0

    Public Sub New(ByVal capacity As Integer)
        items = New T(capacity - 1) {}
    End Sub

    ''' <summary>
    ''' Fills the whole buffer with one value.
    ''' </summary>
    Public Sub Fill(ByVal value As T)
        For i = 0 To items.Length - 1
            items(i) = value
        Next
        start = 0
        count = items.Length
    End Sub

    Public Sub Add(ByVal item As T)
        If count < items.Length Then
            items((start + count) Mod items.Length) = item
            count += 1
        Else
            items(start) = item
            start = (start + 1) Mod items.Length
        End If
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return Enumerable.Range(0, count).Select(Function(i) items((start + i) Mod items.Length)).GetEnumerator()
    End Function

    Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
