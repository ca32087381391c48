Namespace My

    ' The user settings, kept in user.config. Each default is the value a new user starts with.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' Mono saves a setting still at its default as blank: each one is set to itself first, so
        ' its default is kept.
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property StatupTabPage() As Integer
            Get
                Return CType(Me("StatupTabPage"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("StatupTabPage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ControllerAutoConfigure() As Boolean
            Get
                Return CType(Me("ControllerAutoConfigure"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ControllerAutoConfigure") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DeviceUnlockKey() As String
            Get
                Return CType(Me("DeviceUnlockKey"), String)
            End Get
            Set(ByVal value As String)
                Me("DeviceUnlockKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property TreeAliasesString() As String
            Get
                Return CType(Me("TreeAliasesString"), String)
            End Get
            Set(ByVal value As String)
                Me("TreeAliasesString") = value
            End Set
        End Property

        ' Kept as XML: Mono trims String-serialized values, which would drop the leading empty lines.
        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.SettingsSerializeAsAttribute(Global.System.Configuration.SettingsSerializeAs.Xml)> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property OutData() As String
            Get
                Return CType(Me("OutData"), String)
            End Get
            Set(ByVal value As String)
                Me("OutData") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property UpgradeRequired() As Boolean
            Get
                Return CType(Me("UpgradeRequired"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UpgradeRequired") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ConstantsList() As String
            Get
                Return CType(Me("ConstantsList"), String)
            End Get
            Set(ByVal value As String)
                Me("ConstantsList") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("%ApplicationPath%\DFULoader.exe")> _
        Public Property DFULoaderPath() As String
            Get
                Return CType(Me("DFULoaderPath"), String)
            End Get
            Set(ByVal value As String)
                Me("DFULoaderPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("%ApplicationPath%\LogicUtility.exe")> _
        Public Property LogicUtilityPath() As String
            Get
                Return CType(Me("LogicUtilityPath"), String)
            End Get
            Set(ByVal value As String)
                Me("LogicUtilityPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("%Port% %Num% ""%File%""")> _
        Public Property LogicUtilityArgs() As String
            Get
                Return CType(Me("LogicUtilityArgs"), String)
            End Get
            Set(ByVal value As String)
                Me("LogicUtilityArgs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property TrackIndicatorSpeed() As Single
            Get
                Return CType(Me("TrackIndicatorSpeed"), Single)
            End Get
            Set(ByVal value As Single)
                Me("TrackIndicatorSpeed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        <Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property FlowPathScale() As Integer
            Get
                Return CType(Me("FlowPathScale"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FlowPathScale") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.RoborunPlus.My.MySettings
            Get
                Return Global.RoborunPlus.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
