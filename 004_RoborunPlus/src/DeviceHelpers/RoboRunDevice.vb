' Constructors and disposal for the component; the container constructor registers it, so
' disposing the container also disposes it.
Namespace DeviceHelpers
Partial Public Class RoboRunDevice

  ''' <summary>
  ''' Key under which HLD, + and - replies are cached.
  ''' </summary>
  Public Shared PlusMinusResponse As String = "+/-"

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New(ByVal Container As System.ComponentModel.IContainer)
    MyClass.New()
    Container.Add(Me)
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then components.Dispose()
    MyBase.Dispose(disposing)
  End Sub

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    components = New System.ComponentModel.Container()
  End Sub

End Class
End Namespace
