Namespace TreeHelpers.Controls

    Public Enum RangeEditorType
        AnalogInput
        PulseInput
    End Enum

    ''' <summary>
    ''' What a range editor needs from the form that hosts the tree: the state of the program, the
    ''' live input readings and a way to send commands.
    ''' </summary>
    Public Interface IRangeEditorSupport
        Function IsValidTree() As Boolean
        Function IsOffline() As Boolean
        Function IsInRunTab() As Boolean
        Function IsScriptUpdating() As Boolean
        Function GetLiveInput(ByVal rangeEditorType As RangeEditorType) As String()
        Sub SendCommand(ByVal command As String)
    End Interface

    ''' <summary>
    ''' Every control that edits a node's value.
    ''' </summary>
    Public Interface INodeControl
    End Interface

End Namespace
