Namespace TreeDesigner.UserControls

    ''' <summary>
    ''' A read-only console view. Text is appended as it arrives; past MaxLines the oldest lines are
    ''' dropped down to half of it, so the whole text is not rebuilt on every append.
    ''' </summary>
    Public Class LogViewerControl
        Inherits UserControl

        Private WithEvents txtLog As New TextBox

        Public Property MaxLines As Integer = 1000

        Public Sub New()
            txtLog.Multiline = True
            txtLog.ReadOnly = True
            txtLog.ScrollBars = ScrollBars.Both
            txtLog.WordWrap = False
            txtLog.Dock = DockStyle.Fill
            txtLog.Font = New Font(FontFamily.GenericMonospace, 9)
            Controls.Add(txtLog)
        End Sub

        Public Overrides Property Text As String
            Get
                Return txtLog.Text
            End Get
            Set(ByVal value As String)
                txtLog.Text = value
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            txtLog.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
            MyBase.OnForeColorChanged(e)
            txtLog.ForeColor = ForeColor
        End Sub

        ''' <summary>
        ''' The device ends its lines with a carriage return alone; each is shown as a line.
        ''' </summary>
        Public Sub Append(ByVal text As String)
            text = text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Replace(vbCr, vbCrLf)
            txtLog.AppendText(text)
            If txtLog.Lines.Length > MaxLines Then
                txtLog.Lines = txtLog.Lines.Skip(txtLog.Lines.Length - MaxLines \ 2).ToArray()
                txtLog.SelectionStart = txtLog.TextLength
                txtLog.ScrollToCaret()
            End If
        End Sub

    End Class

End Namespace
