''' <summary>
''' Holds four values describing a controller board: a display text, a control board name, a power
''' board prefix and a Windows Forms form for the pinout. The constructor stores each argument
''' through its matching public property. Each property only reads or writes its backing field with
''' no validation, so Nothing or empty strings are accepted and any value can be replaced after
''' construction.
''' </summary>
Public Class ControlBoardInfo
    Private _text As String
    Private _controlBoardName As String
    Private _powerBoardPrefix As String
    Private _pinoutForm As System.Windows.Forms.Form

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    Public Property ControlBoardName() As String
        Get
            Return _controlBoardName
        End Get
        Set(ByVal value As String)
            _controlBoardName = value
        End Set
    End Property

    Public Property PowerBoardPrefix() As String
        Get
            Return _powerBoardPrefix
        End Get
        Set(ByVal value As String)
            _powerBoardPrefix = value
        End Set
    End Property

    Public Property PinoutForm() As System.Windows.Forms.Form
        Get
            Return _pinoutForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            _pinoutForm = value
        End Set
    End Property

    Public Sub New(ByVal text As String, ByVal controlBoardName As String, ByVal powerBoardPrefix As String, ByVal pinoutForm As System.Windows.Forms.Form)
        Me.Text = text
        Me.ControlBoardName = controlBoardName
        Me.PowerBoardPrefix = powerBoardPrefix
        Me.PinoutForm = pinoutForm
    End Sub
End Class
