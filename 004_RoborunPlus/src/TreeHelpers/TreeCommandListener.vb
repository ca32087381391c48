Imports LidorSystems.IntegralUI

Namespace TreeHelpers

    ''' <summary>
    ''' Knows the command nodes of one tree and fills them from the sensor's replies.
    ''' </summary>
    Public Class TreeCommandListener
        Private ReadOnly nodes As New Dictionary(Of String, Lists.TreeNode)(StringComparer.OrdinalIgnoreCase)

        Public Sub RegisterNode(ByVal commandText As String, ByVal node As Lists.TreeNode)
            nodes(commandText) = node
        End Sub

        ''' <summary>
        ''' Takes a reply line "~CMD=value" (the "~" may be missing). Returns True when it belongs
        ''' to a node of this tree, which then shows the value, marked changed only when
        ''' markChanged is set.
        ''' </summary>
        Public Function ProcessCommand(ByVal line As String, ByVal markChanged As Boolean) As Boolean
            Dim index As Integer = line.IndexOf("="c)
            If index < 0 Then Return False
            Dim commandText As String = line.Substring(0, index).Trim()
            If commandText.StartsWith(DeviceCommand.RequestPrefix) Then
                commandText = commandText.Substring(DeviceCommand.RequestPrefix.Length)
            End If
            If Not nodes.ContainsKey(commandText) Then Return False
            TreeHelper.SetNodeText(nodes(commandText), line.Substring(index + 1).Trim(), markChanged)
            Return True
        End Function
    End Class

End Namespace
