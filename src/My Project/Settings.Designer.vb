Namespace My

    '用户设置：上次的需求点数、余量和注册码
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        '退出时保存设置 (SaveMySettingsOnExit)
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property DI_Need_Num() As Integer
            Get
                Return CType(Me("DI_Need_Num"), Integer)
            End Get
            Set
                Me("DI_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property DO_Need_Num() As Integer
            Get
                Return CType(Me("DO_Need_Num"), Integer)
            End Get
            Set
                Me("DO_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property TC_Need_Num() As Integer
            Get
                Return CType(Me("TC_Need_Num"), Integer)
            End Get
            Set
                Me("TC_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property RTD_Need_Num() As Integer
            Get
                Return CType(Me("RTD_Need_Num"), Integer)
            End Get
            Set
                Me("RTD_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property I_Need_Num() As Integer
            Get
                Return CType(Me("I_Need_Num"), Integer)
            End Get
            Set
                Me("I_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property U_Need_Num() As Integer
            Get
                Return CType(Me("U_Need_Num"), Integer)
            End Get
            Set
                Me("U_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property AO_Need_Num() As Integer
            Get
                Return CType(Me("AO_Need_Num"), Integer)
            End Get
            Set
                Me("AO_Need_Num") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property DI_YuLiang() As Integer
            Get
                Return CType(Me("DI_YuLiang"), Integer)
            End Get
            Set
                Me("DI_YuLiang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property DO_YuLiang() As Integer
            Get
                Return CType(Me("DO_YuLiang"), Integer)
            End Get
            Set
                Me("DO_YuLiang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property AI_YuLiang() As Integer
            Get
                Return CType(Me("AI_YuLiang"), Integer)
            End Get
            Set
                Me("AI_YuLiang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property AO_YuLiang() As Integer
            Get
                Return CType(Me("AO_YuLiang"), Integer)
            End Get
            Set
                Me("AO_YuLiang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserSignature() As String
            Get
                Return CType(Me("UserSignature"), String)
            End Get
            Set
                Me("UserSignature") = value
            End Set
        End Property

        '版本检查网页地址
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://blog.example/plcselector/version")> _
        Public ReadOnly Property VersionURL() As String
            Get
                Return CType(Me("VersionURL"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.SiemensPLCSelector.My.MySettings
            Get
                Return Global.SiemensPLCSelector.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
