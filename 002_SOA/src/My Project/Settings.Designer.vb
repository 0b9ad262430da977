Option Strict On
Option Explicit On

Namespace My

    'Settings of the program (default sender, SMTP server and port, author macros), kept per user.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DefaultSender() As String
            Get
                Return CType(Me("DefaultSender"), String)
            End Get
            Set(ByVal value As String)
                Me("DefaultSender") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("localhost")> _
        Public Property SmtpServer() As String
            Get
                Return CType(Me("SmtpServer"), String)
            End Get
            Set(ByVal value As String)
                Me("SmtpServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("25")> _
        Public Property SmtpPort() As Integer
            Get
                Return CType(Me("SmtpPort"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SmtpPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorName() As String
            Get
                Return CType(Me("AuthorName"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorCompany() As String
            Get
                Return CType(Me("AuthorCompany"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorCompany") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorHomepage() As String
            Get
                Return CType(Me("AuthorHomepage"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorHomepage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorEmail() As String
            Get
                Return CType(Me("AuthorEmail"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorEmail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorAddress() As String
            Get
                Return CType(Me("AuthorAddress"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorAddress") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorCity() As String
            Get
                Return CType(Me("AuthorCity"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorCity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorZip() As String
            Get
                Return CType(Me("AuthorZip"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorZip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorState() As String
            Get
                Return CType(Me("AuthorState"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorCountry() As String
            Get
                Return CType(Me("AuthorCountry"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorCountry") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorPhone() As String
            Get
                Return CType(Me("AuthorPhone"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorPhone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AuthorFax() As String
            Get
                Return CType(Me("AuthorFax"), String)
            End Get
            Set(ByVal value As String)
                Me("AuthorFax") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.SOA.My.MySettings
            Get
                Return Global.SOA.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
