Imports RoborunPlus.DeviceHelpers
Imports RoborunPlus.TreeHelpers

Public Class OkForm
    Inherits Form
    Public Property Caption As String
End Class

Public Class YesNoForm
    Inherits Form
    Public Property Caption As String
End Class

Public Class ProgressForm
    Inherits Form
    Public Property Caption As String
    Public Property Progress As Integer
    Public Property Worker As System.ComponentModel.BackgroundWorker
    Public Property ErrorMessage As String
End Class

Public Class SelectNodeDialog
    Inherits Form
    Public Property Device As RoboRunDevice
    Public Property SelectedNode As Integer = -1
    Public Sub SetNodes(ByVal nodes As List(Of UInteger?))
    End Sub
End Class

Public Class PinoutForm
    Inherits Form
    Public Sub SetAliases(ByVal boardName As String, ByVal aliases As Specialized.StringDictionary)
    End Sub
End Class

Public Class ObtainLockKeyForm
    Inherits Form
    Public Property UnlockKey As Integer
    Public Property RememberKey As Boolean
End Class

Public Class ChangeLockKeyForm
    Inherits Form
    Public Property LockKey As Integer
    Public Property RememberKey As Boolean
End Class

Public Class SensorCalibrationForm
    Inherits Form
    Public Property Device As RoboRunDevice
    Public Property ResponseList As List(Of String)
    Public Property Listener As TreeCommandListener
End Class

Public Class frmUpdateFirmware
    Inherits Form
    Public Property RoborunForm As Roborun
End Class
