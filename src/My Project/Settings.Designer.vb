Namespace My

    ''' <summary>
    ''' The settings of App.config (GAME.bat.exe.config beside the program).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' The draw server's address, ending with a slash.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.draws-primary.example/api/")>
        Public ReadOnly Property DrawServerURL() As String
            Get
                Return CType(Me("DrawServerURL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://dearlotteryapp.com/api/")>
        Public ReadOnly Property DearServerURL() As String
            Get
                Return CType(Me("DearServerURL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://updates.example/update/game.bat/GAME.bat.exe")>
        Public ReadOnly Property UpdateURL() As String
            Get
                Return CType(Me("UpdateURL"), String)
            End Get
        End Property

        ''' <summary>
        ''' 0 live, 1 debug.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property DEBUG_MODE() As Integer
            Get
                Return CType(Me("DEBUG_MODE"), Integer)
            End Get
        End Property

        ''' <summary>
        ''' 0 live, -1 demo.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property DEMO_MODE() As Integer
            Get
                Return CType(Me("DEMO_MODE"), Integer)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.GAME.bat.My.MySettings
            Get
                Return Global.GAME.bat.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
