' Declares the Roborun form's controls, an LED list that can be driven from an integer, and a
' helper that builds a revision label. LedIndicatorList's Value setter maps each bit of an integer
' onto one LED's on/off state. VersionInfo reads the assembly version and appends a shared
' SubVersion suffix to it.
Imports System.Reflection

Partial Class Roborun
    Inherits System.Windows.Forms.Form
    Friend WithEvents timerChangeList As System.Windows.Forms.Timer
    Friend WithEvents timerRevision As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnUpdateFirmware As System.Windows.Forms.Button
    Friend WithEvents btnCalibrateZero As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnUpdateScript As System.Windows.Forms.Button
    Friend WithEvents btnRestart As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents btnCalibrateGyroZero As System.Windows.Forms.Button
    Friend WithEvents picExpandAll1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picCollapseAll1 As System.Windows.Forms.PictureBox
End Class
    Public Class LedIndicatorList
        Inherits TreeDesigner.UserControls.ControlList(Of LedIndicator)

        Public Property Value As Integer
            Get
                Return 0
            End Get
            Set(ByVal value As Integer)
                ' A BitArray built from one Integer holds 32 bits, with bit 0 being the lowest.
                ' For example, a value of 5 turns on items 0 and 2 and turns off the rest.
                Dim bits = New BitArray(New Integer() {value})
                For i = 0 To bits.Count - 1
                    ' Stops when the LEDs run out before the bits do. Any LEDs beyond the 32nd are
                    ' left unchanged.
                    If i = Items.Count Then Exit For
                    Items(i).State = CType(IIf(bits(i), LedStates.On, LedStates.Off), LedStates)
                Next
            End Set
        End Property

        Public Sub ClearText()
            For Each li In Items
                li.Text = ""
            Next
        End Sub
    End Class

    Public Class VersionInfo
        ''' <summary>
        ''' Shared text appended directly after the minor number in every version string.
        ''' </summary>
        Public Shared SubVersion As String = ""

        Public Shared Function GetVersionString() As String
            Dim ver As Version = Assembly.GetAssembly(GetType(VersionInfo)).GetName().Version
            ' The Build field is read as a number of days added to the base date.
            Dim buildDate As DateTime = New DateTime(2000, 1, 1).AddDays(ver.Build)
            ' For example, Major 1, Minor 5 and SubVersion "b" give "Rev 1.5b. " followed by the
            ' build date.
            Return String.Format("Rev {0}.{1}. {2}", ver.Major, CStr(ver.Minor) & SubVersion, buildDate.ToString("M/d/yy"))
        End Function
    End Class
