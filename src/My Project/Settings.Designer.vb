Namespace My

    ''' <summary>
    ''' The user's saved folder and filter, read by Form1_Load and written by SaveSettings.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property dirName() As String
            Get
                Return CType(Me("dirName"), String)
            End Get
            Set(value As String)
                Me("dirName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("*.*")>
        Public Property filter() As String
            Get
                Return CType(Me("filter"), String)
            End Get
            Set(value As String)
                Me("filter") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.MOVView.My.MySettings
            Get
                Return Global.MOVView.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
