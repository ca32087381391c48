''' <summary>
''' A small modal message with an OK button. Roborun sets Caption before ShowDialog and may close
''' it again from code (HideControllerFound / HideControllerLost).
''' </summary>
Public Class OkForm
    Inherits Form

    Protected lblCaption As New Label
    Protected pnlButtons As New FlowLayoutPanel

    Public Sub New()
        Text = My.Application.Info.Title
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(380, 130)

        lblCaption.Dock = DockStyle.Fill
        lblCaption.Padding = New Padding(12)
        lblCaption.TextAlign = ContentAlignment.MiddleLeft

        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Height = 40
        pnlButtons.FlowDirection = FlowDirection.RightToLeft
        pnlButtons.Padding = New Padding(6)

        Controls.Add(lblCaption)
        Controls.Add(pnlButtons)
        AddButtons()
    End Sub

    ''' <summary>
    ''' Adds the answer buttons, right to left. The first one is the AcceptButton.
    ''' </summary>
    Protected Overridable Sub AddButtons()
        AcceptButton = AddButton("OK", DialogResult.OK)
        CancelButton = AcceptButton
    End Sub

    Protected Function AddButton(ByVal buttonText As String, ByVal result As DialogResult) As Button
        Dim btn As New Button With {.Text = buttonText, .DialogResult = result, .Size = New Size(80, 26)}
        pnlButtons.Controls.Add(btn)
        Return btn
    End Function

    Public Property Caption As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property
End Class

''' <summary>
''' The same message with Yes and No buttons; ShowDialog returns Yes or No.
''' </summary>
Public Class YesNoForm
    Inherits OkForm

    Protected Overrides Sub AddButtons()
        ' Right to left: No ends up on the right, Yes on its left.
        CancelButton = AddButton("No", DialogResult.No)
        AcceptButton = AddButton("Yes", DialogResult.Yes)
    End Sub
End Class
