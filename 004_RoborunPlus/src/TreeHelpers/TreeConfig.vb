Namespace TreeHelpers

    ''' <summary>
    ''' One choice of a lookup list: the value sent to the sensor and the text shown.
    ''' </summary>
    Public Class LookupItem
        Public Property Value As Integer
        Public Property Text As String

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' A board's settings from its tree file (Trees\&lt;board&gt;.xml): what the board supports, the
    ''' command prefix of its nodes and its lookup lists.
    ''' </summary>
    Public Class TreeConfig
        Public Class ControlBoardSettings
            Public Property UpdateLogicEnabled As Boolean
            Public Property UpdateThroughUSB As Boolean
        End Class
        Public Class SliderSettings
            Public Property Enabled As Boolean
        End Class
        Public Class PowerBoardSettings
            Public Property UpdatePowerLogicEnabled As Boolean
            Public Property Slider1 As New SliderSettings
            Public Property Slider2 As New SliderSettings
        End Class
        Public Class PinoutSettings
            Public Property IsPinoutSet As Boolean
        End Class

        Public Property ControlBoardConfig As New ControlBoardSettings
        Public Property PowerBoardConfig As New PowerBoardSettings
        Public Property PinoutForm As New PinoutSettings
        ''' <summary>Put before each node id to make its command text, e.g. "C" gives "C40".</summary>
        Public Property Prefix As String = ""
        Public Property Lookups As New Dictionary(Of String, List(Of LookupItem))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' The lookup's items, or an empty list for an unknown name.
        ''' </summary>
        Public Function GetLookup(ByVal name As String) As List(Of LookupItem)
            If Lookups.ContainsKey(name) Then Return Lookups(name)
            Return New List(Of LookupItem)
        End Function

        ''' <summary>
        ''' A new pinout window, or Nothing when the board has no pinout.
        ''' </summary>
        Public Function CreatePinoutForm() As RoborunPlus.PinoutForm
            If Not PinoutForm.IsPinoutSet Then Return Nothing
            Return New RoborunPlus.PinoutForm()
        End Function
    End Class

End Namespace
