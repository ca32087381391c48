Namespace TreeHelpers

    ''' <summary>
    ''' What a node's command carries: nothing (a node that only holds text, such as an I/O alias)
    ''' or one integer value.
    ''' </summary>
    Public Enum DeviceCommandArgumentsType
        None
        [Integer]
    End Enum

    ''' <summary>
    ''' The edit control a node gets, named as in the fourth field of its TagString.
    ''' </summary>
    Public Enum ControlType
        StringTextBox
        NodeTextBox
        NodeComboBox
        NodeCheckComboBox
        NodeRangeEditor
    End Enum

    ''' <summary>
    ''' A sensor configuration setting. The sensor is read with "~" &amp; CommandText and answers
    ''' "~" &amp; CommandText &amp; "=value"; it is written with "^" &amp; CommandText &amp; " value".
    ''' </summary>
    Public Class DeviceCommand
        Public Const RequestPrefix As String = "~"
        Public Const SetPrefix As String = "^"

        Public Property CommandText As String = ""
        Public Property ArgumentType As DeviceCommandArgumentsType = DeviceCommandArgumentsType.None

        Public Function GetRequestCommand() As String
            Return RequestPrefix & CommandText
        End Function

        Public Function GetSetCommand(ByVal value As String) As String
            Return SetPrefix & CommandText & " " & value
        End Function
    End Class

    ''' <summary>
    ''' One node's settings, parsed from its TagString
    ''' "id;edit caption;view caption;control;lookup;min;max;code[;values]". For a combo box, min is
    ''' the value chosen before the sensor is read. An id below 0 means the node has no command.
    ''' </summary>
    Public Class NodeConfig
        Public Property Id As Integer = -1
        Public Property EditCaption As String = ""
        Public Property ViewCaption As String = ""
        Public Property Command As DeviceCommand
        Public Property ControlType As ControlType
        Public Property Lookup As String = ""
        Public Property Min As Integer
        Public Property Max As Integer
        Public Property Code As Integer
        Public Property Values As String = ""

        Public Shared Function Parse(ByVal tagString As String, ByVal prefix As String) As NodeConfig
            Dim fields As String() = tagString.Split(";"c)
            If fields.Length < 8 Then
                Return Nothing
            End If
            Dim config As New NodeConfig
            config.Id = CInt(fields(0))
            config.EditCaption = fields(1)
            config.ViewCaption = fields(2)
            config.ControlType = CType([Enum].Parse(GetType(ControlType), fields(3)), ControlType)
            config.Lookup = fields(4)
            config.Min = CInt(fields(5))
            config.Max = CInt(fields(6))
            config.Code = CInt(fields(7))
            If fields.Length > 8 Then config.Values = fields(8)
            config.Command = New DeviceCommand
            If config.Id >= 0 Then
                config.Command.CommandText = prefix & config.Id
                config.Command.ArgumentType = DeviceCommandArgumentsType.Integer
            End If
            Return config
        End Function
    End Class

End Namespace
