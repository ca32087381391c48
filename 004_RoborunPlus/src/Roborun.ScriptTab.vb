' Drives the script tab of the main form. While that tab is selected, an incoming MBV or MBB
' command is turned into a value hint in the syntax editor for the variable held in
' lastVariableRequestArgs, so that request must be set before the command arrives. The COM port
' drop-down, port selection and tree expand/collapse buttons are wired to their controls here.
' HandleScriptTabCommands returns True when it consumed a command, so the caller can stop passing
' it on.
Imports Evrelio.MicroBasic
Imports Evrelio.MicroBasic.Compiler.Common
Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers

Partial Public Class Roborun
    Inherits System.Windows.Forms.Form
    Implements TreeHelpers.Controls.IRangeEditorSupport

#Region "Script Form Commands"

    ''' <summary>
    ''' Returns False when another tab is active or the command is not MBV/MBB, so other handlers
    ''' can take it; a matching command is reported as handled even when it is dropped for lack of a
    ''' pending request or arguments.
    ''' </summary>
    Private Function HandleScriptTabCommands(ByVal e As DeviceCommandEventArgs) As Boolean
        If Not tabMain.SelectedTab Is tpSyntax Then
            Return False
        End If

        Dim args As New List(Of Integer?)
        Dim argSeparator As String = ":"

        Select Case e.CommandText.ToUpper
            Case "MBV", "MBB"
                If lastVariableRequestArgs Is Nothing Then
                    Return True
                End If

                If lastVariableRequestArgs.Variable.Length = 0 Then
                    Return True
                End If

                args = TreeHelper.SplitIntegerArgs(e.CommandArguments, argSeparator)
                If args.Count = 0 Then
                    Return True
                End If

                ' The hint starts as name and type, with the element count in brackets for arrays,
                ' e.g. "speed type [4] = ".
                Dim Hint As String = String.Format("{0} {1}", lastVariableRequestArgs.Variable.Name, lastVariableRequestArgs.Variable.Type)

                If lastVariableRequestArgs.Variable.Length = 1 Then
                    Hint += " = "
                Else
                    Hint += String.Format(" [{0}] = ", lastVariableRequestArgs.Variable.Length)
                End If

                Dim Values As String = ""

                Dim v As Integer = 0
                ' Stops at whichever is smaller, the variable length or the argument count; a
                ' length of 4 with arguments "1:2" gives "[1, 2, ...]".
                While v < lastVariableRequestArgs.Variable.Length AndAlso v < args.Count
                    If Values <> "" Then
                        Values += ", "
                    End If
                    If lastVariableRequestArgs.Variable.Type = CompilerVariableType.Boolean Then
                        ' Boolean variables show each value converted to Boolean, so any nonzero
                        ' number appears as True.
                        Values += Convert.ToBoolean(args(v)).ToString
                    Else
                        Values += args(v).ToString
                    End If
                    v += 1
                End While
                If v < lastVariableRequestArgs.Variable.Length Then
                    Values += ", ..."
                End If
                If lastVariableRequestArgs.Variable.Length > 1 Then
                    Values = "[" + Values + "]"
                End If
                syntaxEditor.ShowHint(lastVariableRequestArgs, Hint + Values)
                Return True
        End Select

        Return False

    End Function
#End Region

#Region "Script Form Controls"

    Private Sub ddlComPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlComPort.DropDown

        Dim SelectedValue = ddlComPort.SelectedItem
        Dim ComPorts As New SortedList(Of String, String)
        For Each c As String In DeviceHelper.SerialPortNames
            ' Names of up to four characters are keyed with a leading underscore, grouping them
            ' apart from longer names such as COM10 in the sorted key order.
            If c.Length > 4 Then
                ComPorts(c) = c
            Else
                ComPorts("_" + c) = c
            End If
        Next

        ' The list is rebuilt on every opening, with "Auto" always first, so newly attached ports
        ' appear.
        ddlComPort.Items.Clear()
        ddlComPort.Items.Add("Auto")
        For Each k As String In ComPorts.Keys
            ddlComPort.Items.Add(ComPorts(k))
        Next
        ' Restores the selection made before the rebuild.
        ddlComPort.SelectedItem = SelectedValue

    End Sub


    Private Sub ddlComPort_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlComPort.SelectionChangeCommitted
        ' The selected text, including "Auto", is passed to the device as the port name.
        device.SetPort(CStr(ddlComPort.SelectedItem))
        tabMain.Focus()
    End Sub

    Private Sub picExpandAll1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picExpandAll1.Click
        treeControlBoard.ExpandAll()
    End Sub

    Private Sub picCollapseAll1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCollapseAll1.Click
        treeControlBoard.CollapseAll()
    End Sub

#End Region

#Region " Code required by Windows Form Designer "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Friend WithEvents tpSyntax As System.Windows.Forms.TabPage

    Private components As System.ComponentModel.IContainer

End Class
