' Draws a vertical strip of recent integer samples in which bits 2, 4 and 8 of each sample fill a
' centre column and left and right side columns. Samples sit in a 600-entry sliding buffer; Add
' pushes one and Clear zero-fills it, and both invalidate so OnPaint redraws. Speed scales how
' tall each sample's band is.
Imports System.ComponentModel

Public Class TrackIndicator

    Protected Property Buffer As SlidingBuffer(Of Integer)

    <DefaultValue(1)> _
    Public Property Speed As Single = 1


    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        Buffer = New SlidingBuffer(Of Integer)(600)
        Clear()
    End Sub

    Public Sub Clear()
        Buffer.Fill(0)
        Me.Invalidate()
    End Sub

    Public Sub Add(ByVal item As Integer)
        Buffer.Add(item)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim g As Graphics = e.Graphics
        Dim r As New RectangleF(0, 0, 40, Me.Height - 1)
        ' Centres the fixed 40-pixel-wide strip horizontally, whatever the control's width.
        r.X = (Me.Width - r.Width) / 2

        Dim centreColumn As New RectangleF(r.X + 15, r.Y, 10, r.Height)
        Dim leftColumn As New RectangleF(r.X + 5, r.Y, 5, r.Height)
        Dim rightColumn As New RectangleF(r.X + 30, r.Y, 5, r.Height)


        ' At Speed 1 the column holds exactly 64 bands: a control 321 pixels tall gives a
        ' 320-pixel column and 5-pixel bands.
        Dim sampleHeight As Single = (Speed * centreColumn.Height) / 64

        Dim lastBottom As Single = centreColumn.Bottom

        ' Walks the buffer from its last element, so that element is drawn at the bottom and
        ' earlier ones stack upward.
        For Each bits In Buffer.Reverse
            Dim curTop = lastBottom - sampleHeight

            If (bits And 2) = 2 Then
                Dim fillCentre As New RectangleF(centreColumn.X, curTop, centreColumn.Width, sampleHeight)
                g.FillRectangle(Brushes.Brown, fillCentre)
            End If

            If ((bits And 4) = 4) Then
                Dim fillLeft As New RectangleF(leftColumn.X, curTop, leftColumn.Width, sampleHeight)
                g.FillRectangle(Brushes.LightSkyBlue, fillLeft)
            End If
            If ((bits And 8) = 8) Then
                Dim fillRight As New RectangleF(rightColumn.X, curTop, rightColumn.Width, sampleHeight)
                g.FillRectangle(Brushes.LightSkyBlue, fillRight)
            End If

            lastBottom = curTop

            ' Stops once bands pass the top edge, since nothing above it would be visible.
            If lastBottom < 0 Then
                Exit For
            End If
        Next

        g.DrawRectangle(Pens.LightBlue, r.X, r.Y, r.Width, r.Height)
    End Sub

    Private Sub drawTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drawTimer.Tick

    End Sub
End Class
