Namespace My

    ''' <summary>
    ''' The program's settings. The user-scoped ones are saved by My.Settings.Save; TimeServer is
    ''' application-scoped and read from the program's .config.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Mono writes a user setting that was never set as empty, so each is set to its value first.
        ''' </summary>
        Public Overrides Sub Save()
            For Each Setting As Global.System.Configuration.SettingsProperty In Properties
                If Setting.Attributes.ContainsKey(GetType(Global.System.Configuration.UserScopedSettingAttribute)) Then Me(Setting.Name) = Me(Setting.Name)
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property ServerName() As String
            Get
                Return CType(Me("ServerName"), String)
            End Get
            Set(ByVal value As String)
                Me("ServerName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UserName() As String
            Get
                Return CType(Me("UserName"), String)
            End Get
            Set(ByVal value As String)
                Me("UserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property RyoudanName() As String
            Get
                Return CType(Me("RyoudanName"), String)
            End Get
            Set(ByVal value As String)
                Me("RyoudanName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property URL() As String
            Get
                Return CType(Me("URL"), String)
            End Get
            Set(ByVal value As String)
                Me("URL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property ImageSaveArea() As String
            Get
                Return CType(Me("ImageSaveArea"), String)
            End Get
            Set(ByVal value As String)
                Me("ImageSaveArea") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property TS3SaveArea() As String
            Get
                Return CType(Me("TS3SaveArea"), String)
            End Get
            Set(ByVal value As String)
                Me("TS3SaveArea") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory0() As String
            Get
                Return CType(Me("UploadHistory0"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory0") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory1() As String
            Get
                Return CType(Me("UploadHistory1"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory2() As String
            Get
                Return CType(Me("UploadHistory2"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory3() As String
            Get
                Return CType(Me("UploadHistory3"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory4() As String
            Get
                Return CType(Me("UploadHistory4"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory5() As String
            Get
                Return CType(Me("UploadHistory5"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory6() As String
            Get
                Return CType(Me("UploadHistory6"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory7() As String
            Get
                Return CType(Me("UploadHistory7"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory8() As String
            Get
                Return CType(Me("UploadHistory8"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Nothing")> _
        Public Property UploadHistory9() As String
            Get
                Return CType(Me("UploadHistory9"), String)
            End Get
            Set(ByVal value As String)
                Me("UploadHistory9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPHostName() As String
            Get
                Return CType(Me("FTPHostName"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPHostName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPUserName() As String
            Get
                Return CType(Me("FTPUserName"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPUserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPPassword() As String
            Get
                Return CType(Me("FTPPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPRootPath() As String
            Get
                Return CType(Me("FTPRootPath"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPRootPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("256")> _
        Public Property PictureSize() As Integer
            Get
                Return CType(Me("PictureSize"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PictureSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property TargetTime() As Integer
            Get
                Return CType(Me("TargetTime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TargetTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property CountUp() As Boolean
            Get
                Return CType(Me("CountUp"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CountUp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IsTargetTime() As Boolean
            Get
                Return CType(Me("IsTargetTime"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsTargetTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IsFTP() As Boolean
            Get
                Return CType(Me("IsFTP"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsFTP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoSave() As Boolean
            Get
                Return CType(Me("AutoSave"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoSave") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property OutputTS3Only() As Boolean
            Get
                Return CType(Me("OutputTS3Only"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("OutputTS3Only") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property InitializedFlag() As Boolean
            Get
                Return CType(Me("InitializedFlag"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("InitializedFlag") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DesktopShortcut() As Boolean
            Get
                Return CType(Me("DesktopShortcut"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DesktopShortcut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property StartupShortcut() As Boolean
            Get
                Return CType(Me("StartupShortcut"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("StartupShortcut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property AddExtension() As Boolean
            Get
                Return CType(Me("AddExtension"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AddExtension") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ImageSaveAreaShortcut() As Boolean
            Get
                Return CType(Me("ImageSaveAreaShortcut"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ImageSaveAreaShortcut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property TS3SaveAreaShortcut() As Boolean
            Get
                Return CType(Me("TS3SaveAreaShortcut"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TS3SaveAreaShortcut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FTPAutoUpload() As Boolean
            Get
                Return CType(Me("FTPAutoUpload"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FTPAutoUpload") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property IsJoystick() As Boolean
            Get
                Return CType(Me("IsJoystick"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsJoystick") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("time.windows.com")> _
        Public ReadOnly Property TimeServer() As String
            Get
                Return CType(Me("TimeServer"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.MHFTS3.My.MySettings
            Get
                Return Global.MHFTS3.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
