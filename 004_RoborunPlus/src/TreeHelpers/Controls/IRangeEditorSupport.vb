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
        ''' <summary>The value as the sensor reads and writes it; "" when there is none.</summary>
        Property Value As String
        ''' <summary>Whether the user changed the value since it was last read, loaded or saved.</summary>
        Property Changed As Boolean
    End Interface

End Namespace
