Namespace TreeHelpers

    Public Enum DeviceCommandArgumentsType
        None
    End Enum

    Public Enum ControlType
        StringTextBox
    End Enum

    Public Class DeviceCommand
        Public Property CommandText As String = ""
        Public Property ArgumentType As DeviceCommandArgumentsType = DeviceCommandArgumentsType.None
    End Class

    Public Class NodeConfig
        Public Property Command As DeviceCommand
        Public Property ControlType As ControlType
    End Class

    Public Class TreeData
    End Class

    Public Class DeviceProfile
        Public Property FirmwareID As String
        Public Property ControlBoardTree As TreeData
        Public Property PowerBoardTree As TreeData
    End Class

    Public Class TreeCommandListener
        Public Function ProcessCommand(ByVal line As String, ByVal force As Boolean) As Boolean
            Return False
        End Function
    End Class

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

        Public Function CreatePinoutForm() As RoborunPlus.PinoutForm
            Return Nothing
        End Function
    End Class

    Public Class TreeHelper
        Public Shared Sub LoadTree(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView, ByVal file As String)
        End Sub
        Public Shared Sub SetupTree(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView, ByVal listener As TreeCommandListener)
            tree.Tag = New TreeConfig
        End Sub
        Public Shared Function SplitIntegerArgs(ByVal args As String, ByVal separator As String) As List(Of Integer?)
            Dim result As New List(Of Integer?)
            For Each s In args.Split(New String() {separator}, StringSplitOptions.None)
                Dim v As Integer
                If Integer.TryParse(s, v) Then result.Add(v) Else result.Add(Nothing)
            Next
            Return result
        End Function
        Public Shared Sub SetMaximumCheckBoxes(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView, ByVal count As Integer)
        End Sub
        Public Shared Function GetRequestCommands(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView) As Specialized.StringCollection
            Return New Specialized.StringCollection
        End Function
        Public Shared Function GetSetCommands(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView, ByVal updatedOnly As Boolean, ByVal x As Boolean) As Specialized.StringCollection
            Return New Specialized.StringCollection
        End Function
        Public Shared Function GetDataTree(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView) As TreeData
            Return New TreeData
        End Function
        Public Shared Sub UpdateTreeWithData(ByVal tree As LidorSystems.IntegralUI.Lists.TreeView, ByVal data As TreeData)
        End Sub
        Public Shared Function GetNodeStringValue(ByVal node As LidorSystems.IntegralUI.Lists.TreeNode) As String
            Return ""
        End Function
        Public Shared Sub SetNodeChanged(ByVal node As LidorSystems.IntegralUI.Lists.TreeNode, ByVal changed As Boolean)
        End Sub
        Public Shared Sub SetNodeText(ByVal node As LidorSystems.IntegralUI.Lists.TreeNode, ByVal text As String, ByVal changed As Boolean)
        End Sub
    End Class

End Namespace
