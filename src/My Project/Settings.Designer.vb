Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default]() As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./Scripts/dataconv.sh")> _
        Public ReadOnly Property Dataconv() As String
            Get
                Return CType(Me("Dataconv"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./Reports/Auswertungen.txt")> _
        Public ReadOnly Property ReportList() As String
            Get
                Return CType(Me("ReportList"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./SQL")> _
        Public ReadOnly Property SQLDir() As String
            Get
                Return CType(Me("SQLDir"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./Reports")> _
        Public ReadOnly Property ReportDir() As String
            Get
                Return CType(Me("ReportDir"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("server=127.0.0.1;port=3306;database=oblefen;uid=oblefen;pwd=oblefen")> _
        Public ReadOnly Property mysqlConnectionstring() As String
            Get
                Return CType(Me("mysqlConnectionstring"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./Scripts/startmysql.sh")> _
        Public ReadOnly Property StartMySQL() As String
            Get
                Return CType(Me("StartMySQL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./Scripts/stopmysql.sh")> _
        Public ReadOnly Property StopMySQL() As String
            Get
                Return CType(Me("StopMySQL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public ReadOnly Property StartWaitSeconds() As Integer
            Get
                Return CType(Me("StartWaitSeconds"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("./Export/")> _
        Public ReadOnly Property ExportPath() As String
            Get
                Return CType(Me("ExportPath"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ObleFen.My.MySettings
            Get
                Return Global.ObleFen.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
