Option Strict On
Option Explicit On

Namespace My

    'The program's settings: where its database is, who and what it is, and the saved screen layout.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>
        Public Property Reason_화면저장() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("Reason_화면저장"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(value As Global.System.Collections.Specialized.StringCollection)
                Me("Reason_화면저장") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Server=127.0.0.1;Port=3306;Uid=jaltetix;Pwd=jaltetix;CharSet=utf8mb4;SslMode=None;AllowPublicKeyRetrieval=true")>
        Public ReadOnly Property DBConnection() As String
            Get
                Return CType(Me("DBConnection"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("cs2002")>
        Public ReadOnly Property DBName() As String
            Get
                Return CType(Me("DBName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2017")>
        Public ReadOnly Property ProgramVersion() As String
            Get
                Return CType(Me("ProgramVersion"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("admin")>
        Public ReadOnly Property UserId() As String
            Get
                Return CType(Me("UserId"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>
        Public ReadOnly Property DurBrokerHost() As String
            Get
                Return CType(Me("DurBrokerHost"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("8081")>
        Public ReadOnly Property DurBrokerPort() As String
            Get
                Return CType(Me("DurBrokerPort"), String)
            End Get
        End Property

    End Class
End Namespace
