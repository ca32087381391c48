''' <summary>
''' Asks for the key that unlocks the sensor's configuration. RememberKey asks Roborun to keep
''' the key for later unlocks (and in the settings).
''' </summary>
Public Class ObtainLockKeyForm
    Inherits Form

    ''' <summary>
    ''' txtKey holds the key in both forms; the derived form reuses it as its first box, so
    ''' UnlockKey and LockKey read the same control.
    ''' </summary>
    Protected txtKey As New TextBox
    Protected chkRemember As New CheckBox
    Protected WithEvents btnOK As New Button
    Protected btnCancel As New Button
    ''' <summary>
    ''' Layout cursor: each AddKeyBox row advances it by 30 and AddButtons places the check box and
    ''' buttons below it, so every key row must be added before AddButtons.
    ''' </summary>
    Protected nextTop As Integer = 12

    Public Sub New()
        Text = "Configuration Locked"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        AddKeyBox("Enter the lock key:", txtKey)
        AddButtons()
    End Sub

    Protected Sub AddKeyBox(ByVal caption As String, ByVal box As TextBox)
        Dim lbl As New Label With {.Text = caption, .AutoSize = True, .Location = New Point(12, nextTop + 3)}
        box.SetBounds(150, nextTop, 120, 22)
        box.UseSystemPasswordChar = True
        Controls.Add(lbl)
        Controls.Add(box)
        nextTop += 30
    End Sub

    Protected Sub AddButtons()
        chkRemember.Text = "Remember the key"
        chkRemember.SetBounds(12, nextTop, 258, 22)
        btnOK.SetBounds(110, nextTop + 32, 75, 26)
        btnOK.Text = "OK"
        btnCancel.SetBounds(195, nextTop + 32, 75, 26)
        btnCancel.Text = "Cancel"
        ' Only Cancel carries a DialogResult; OK closes the form only through btnOK_Click once
        ' IsValid passes, and Enter reaches that handler because btnOK is the AcceptButton.
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {chkRemember, btnOK, btnCancel})
        ' With one key box, nextTop goes from 12 to 42, so the check box sits at 42, the buttons
        ' at 74 and the client height is 112.
        ClientSize = New Size(282, nextTop + 70)
    End Sub

    Public ReadOnly Property UnlockKey As Integer
        Get
            ' Read after an OK result, when IsValid has already checked that the trimmed text
            ' parses as an Integer.
            Return CInt(txtKey.Text.Trim)
        End Get
    End Property

    Public ReadOnly Property RememberKey As Boolean
        Get
            Return chkRemember.Checked
        End Get
    End Property

    ''' <summary>
    ''' The key goes out as "%UK key" / "%LK key", so it must be a whole number.
    ''' </summary>
    Protected Overridable Function IsValid() As Boolean
        Dim value As Integer
        If Not Integer.TryParse(txtKey.Text.Trim, value) Then
            MsgBox("The key must be a number.")
            Return False
        End If
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If IsValid() Then DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' Asks for a new key that locks the sensor's configuration, entered twice.
''' </summary>
Public Class ChangeLockKeyForm
    Inherits ObtainLockKeyForm

    Private txtConfirm As New TextBox

    Public Sub New()
        Text = "Lock Configuration"
        ' The base constructor has already built its one-box layout, so its controls are removed
        ' and the cursor is reset; two boxes then bring nextTop to 72, putting the buttons at 104
        ' and the client height at 142.
        Controls.Clear()
        nextTop = 12
        AddKeyBox("New lock key:", txtKey)
        AddKeyBox("Enter it again:", txtConfirm)
        AddButtons()
    End Sub

    Public ReadOnly Property LockKey As Integer
        Get
            Return UnlockKey
        End Get
    End Property

    Protected Overrides Function IsValid() As Boolean
        ' The number check runs first, so its message wins; the texts are then compared as trimmed
        ' strings, so "007" and "7" count as different even though both parse to 7.
        If Not MyBase.IsValid() Then Return False
        If txtKey.Text.Trim <> txtConfirm.Text.Trim Then
            MsgBox("The two keys differ.")
            Return False
        End If
        Return True
    End Function
End Class
