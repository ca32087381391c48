Imports RoborunPlus.DeviceHelpers

''' <summary>
''' Picks the remote node for a remote script download. Roborun sends "?CL" and shows this; the
''' CL reply reaches SetNodes (also while the dialog is open). SelectedNode is the chosen node,
''' -1 when none is chosen.
''' </summary>
Public Class SelectNodeDialog
    Inherits Form

    Private lstNodes As New ListBox
    Private WithEvents btnRefresh As New Button
    Private WithEvents btnOK As New Button
    Private btnCancel As New Button

    Public Property Device As RoboRunDevice
    Public Property SelectedNode As Integer = -1

    Public Sub New()
        Text = "Select Remote Node"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(260, 240)

        lstNodes.SetBounds(12, 12, 236, 180)
        btnRefresh.SetBounds(12, 204, 72, 26)
        btnRefresh.Text = "Refresh"
        btnOK.SetBounds(96, 204, 72, 26)
        btnOK.Text = "OK"
        btnCancel.SetBounds(176, 204, 72, 26)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {lstNodes, btnRefresh, btnOK, btnCancel})
        AddHandler lstNodes.DoubleClick, AddressOf btnOK_Click
    End Sub

    ''' <summary>
    ''' Lists the node IDs of a CL reply; empty (Nothing) fields are left out. The previous
    ''' choice stays selected when it is listed again.
    ''' </summary>
    Public Sub SetNodes(ByVal nodes As List(Of UInteger?))
        Dim previous As Object = lstNodes.SelectedItem
        lstNodes.Items.Clear()
        For Each node As UInteger? In nodes
            If node.HasValue Then lstNodes.Items.Add(node.Value)
        Next
        If previous IsNot Nothing AndAlso lstNodes.Items.Contains(previous) Then
            lstNodes.SelectedItem = previous
        ElseIf lstNodes.Items.Count > 0 Then
            lstNodes.SelectedIndex = 0
        End If
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        ' Shown is raised only the first time and Roborun reuses this dialog, so each showing
        ' starts with no choice here.
        If Visible Then SelectedNode = -1
        MyBase.OnVisibleChanged(e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        ' The reply comes back to Roborun, which passes it to SetNodes.
        If Device IsNot Nothing Then Device.SendCommand("?CL")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If lstNodes.SelectedItem Is Nothing Then
            MsgBox("Select a node first.")
            Return
        End If
        SelectedNode = CInt(CUInt(lstNodes.SelectedItem))
        DialogResult = DialogResult.OK
    End Sub
End Class
