''' <summary>
''' The board's pinout: its picture beside the I/O aliases the user gave in the tree. No board
''' pictures ship here, so the picture is a blank placeholder.
''' </summary>
Public Class PinoutForm
    Inherits Form

    Private picBoard As New PictureBox
    Private lvAliases As New ListView

    Public Sub New()
        Text = "Pinout"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(640, 400)

        picBoard.Dock = DockStyle.Left
        picBoard.Width = 360
        picBoard.BorderStyle = BorderStyle.FixedSingle
        picBoard.BackColor = Color.White
        picBoard.Image = New Bitmap(1, 1)

        lvAliases.Dock = DockStyle.Fill
        lvAliases.View = View.Details
        lvAliases.FullRowSelect = True
        lvAliases.Columns.Add("I/O", 80)
        lvAliases.Columns.Add("Alias", 180)

        Controls.Add(lvAliases)
        Controls.Add(picBoard)
    End Sub

    ''' <summary>
    ''' Lists the aliases of one board. Keys are "&lt;board&gt;/DIn1", "&lt;board&gt;/AIn3"...
    ''' (a StringDictionary keeps them lower-cased); other boards' keys are skipped.
    ''' </summary>
    Public Sub SetAliases(ByVal boardName As String, ByVal aliases As Specialized.StringDictionary)
        Text = "Pinout - " & boardName
        lvAliases.Items.Clear()
        If aliases Is Nothing Then Return
        Dim prefix As String = boardName & "/"
        Dim keys As New List(Of String)
        For Each key As String In aliases.Keys
            If key.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then keys.Add(key)
        Next
        keys.Sort(StringComparer.OrdinalIgnoreCase)
        For Each key As String In keys
            lvAliases.Items.Add(New ListViewItem(New String() {key.Substring(prefix.Length), aliases(key)}))
        Next
    End Sub
End Class
