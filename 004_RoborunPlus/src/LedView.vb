Imports System.ComponentModel.Design.Serialization
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Imports System.Collections.Specialized
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Diagnostics.CodeAnalysis
Imports System.Drawing

''' <summary>
''' A Windows control that looks like an array of working leds.
''' </summary>
<Designer(GetType(LedViewDesigner))> _
Public Class LedView

    Dim _value As Integer = 0
    ''' <summary>
    ''' Gets and sets the binary value which represents the state of the leds.
    ''' </summary>
    ''' <remarks>The binary value is tranposed across its little-endian bits to represent the state of the leds.</remarks>
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal Value As Integer)
            _value = Value
            Me.Invalidate()
        End Set
    End Property

    Dim _numLeds As Integer = 10
    ''' <summary>
    ''' Gets and sets the amount of leds to display.
    ''' </summary>
    Public Property NumLeds() As Integer
        Get
            Return _numLeds
        End Get
        Set(ByVal Value As Integer)
            _numLeds = Value
            Me.Invalidate()
        End Set
    End Property

    Dim _ledWidth As Integer = 67
    ''' <summary>
    ''' Gets and sets the amount of pixels each led should be allocated in the horizontal space.
    ''' </summary>
    Public Property LedWidth() As Integer
        Get
            Return _ledWidth
        End Get
        Set(ByVal Value As Integer)
            _ledWidth = Value
            Me.Invalidate()
        End Set
    End Property

    Dim _verticalSpacing As Integer = 5
    ''' <summary>
    ''' Gets and sets the amount of pixels between each row of leds.
    ''' </summary>
    Public Property VerticalSpacing() As Integer
        Get
            Return _verticalSpacing
        End Get
        Set(ByVal Value As Integer)
            _verticalSpacing = Value
            Me.Invalidate()
        End Set
    End Property


    Dim _ledCaptions As New System.Collections.Specialized.StringCollection
    <Editor("System.Windows.Forms.Design.ListControlStringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(UITypeEditor))> _
    Private Property LedCaptions() As System.Collections.Specialized.StringCollection
        Get
            Return _ledCaptions
        End Get
        Set(ByVal Value As System.Collections.Specialized.StringCollection)
            _ledCaptions = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Initializes a new <see cref="LedView" /> control with styles that improve double-buffering on controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'Turn on the DoubleBuffered property
        Dim styles As ControlStyles = ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer
        SetStyle(styles, True)
        Me.UpdateStyles()

        ' Only valid after SupportsTransparentBackColor has been set above. Otherwise setting a
        ' transparent BackColor throws.
        Me.BackColor = Color.Transparent
        Me.Size = New Size(100, 100)

        ' Default captions are "1" to "50".
        For i As Integer = 1 To 50
            Me.LedCaptions.Add(i.ToString)
        Next

    End Sub

    ''' <summary>
    ''' Draws the leds on the control with its captions
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        'Initialize drawing environment
        Dim gfx As Graphics = e.Graphics

        Dim brush As New SolidBrush(Me.ForeColor)
        Dim LedOn As Bitmap = My.Resources.LedResources.Red
        Dim LedOff As Bitmap = My.Resources.LedResources.Black
        Dim xPos As Integer = Me.Padding.Left
        Dim yPos As Integer = Me.Padding.Top
        Dim availableWidth As Integer = Me.Width - Me.Padding.Horizontal
        ' Every led is drawn as a square as tall as the Red image.
        Dim squareSize As Integer = LedOn.Height
        ' Whole leds that fit on one row. For example, width 210 with no padding and LedWidth 67
        ' gives Floor(3.13) = 3 per row.
        Dim ledsPerLine As Integer = CInt(Math.Floor(availableWidth / Me.LedWidth))

        ' A control narrower than one led still draws one led per row, and this keeps the Mod in
        ' the wrap check from dividing by zero.
        If ledsPerLine = 0 Then : ledsPerLine = 1 : End If

        Dim format As New System.Drawing.StringFormat
        format.LineAlignment = StringAlignment.Center
        ' Led i shows bit i-1 of Value, least significant bit first, so Value 5 lights leds 1 and
        ' 3. An Integer gives 32 bits, so leds past 32 always draw off.
        Dim bitArray As New System.Collections.BitArray(New Integer() {Me.Value})

        'Paint every single led with its caption
        For i As Integer = 1 To Me.NumLeds

            Dim current As Bitmap = LedOff
            If (i <= bitArray.Length AndAlso bitArray(i - 1) = True) Then : current = LedOn : End If

            Dim caption As String = ""
            ' Leds without a caption get an empty label.
            If (i <= LedCaptions.Count) Then : caption = LedCaptions(i - 1) : End If

            ' The caption starts 2 pixels right of the image and reaches half the spacing above
            ' and below the row. With centred line alignment, the text sits level with the led.
            Dim labelRect As New Rectangle(xPos + squareSize + 2, CInt(yPos - (VerticalSpacing / 2)), LedWidth - squareSize - 2, squareSize + Me.VerticalSpacing)

            gfx.DrawImage(current, New Rectangle(xPos, yPos, squareSize, squareSize))
            gfx.DrawString(caption, Me.Font, brush, labelRect, format)

            'Update positions
            xPos += LedWidth

            ' Wrap after every ledsPerLine leds. Each row is the image height plus VerticalSpacing
            ' tall.
            If i Mod ledsPerLine = 0 Then
                xPos = Me.Padding.Left
                yPos += squareSize + Me.VerticalSpacing
            End If

        Next
        brush.Dispose()
        format.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the captions of the leds.
    ''' </summary>
    ''' <param name="captions"></param>
    Public Sub SetCaptions(ByVal captions As System.Collections.Specialized.StringCollection)
        ' The strings are copied into this control's own collection, so later changes to the
        ' passed collection don't show.
        Me.LedCaptions.Clear()
        Dim enumerator As System.Collections.Specialized.StringEnumerator = captions.GetEnumerator
        Dim c As String
        Do While enumerator.MoveNext
            c = enumerator.Current
            Me.LedCaptions.Add(c)
        Loop
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears all the captions of the leds.
    ''' </summary>
    Public Sub ClearCaptions()
        Me.LedCaptions.Clear()
        Me.Invalidate()
    End Sub
End Class

''' <summary>
''' Designer object which allows the <see cref="LedView" /> control to draw a border on Design time
''' </summary>
Public Class LedViewDesigner
    Inherits ControlDesigner

    ''' <summary>
    ''' Draws a dashed border so the control can be seen.
    ''' </summary>
    Protected Overrides Sub OnPaintAdornments(ByVal pe As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintAdornments(pe)

        Dim g As Graphics = pe.Graphics

        Dim ctl As Control = DirectCast(Me.Component, Control)

        ' DirectCast gives Nothing when Component is Nothing.
        If ctl Is Nothing Then : Exit Sub : End If

        Dim r As New Rectangle(0, 0, ctl.Width, ctl.Height)
        ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Dashed)
    End Sub

End Class
