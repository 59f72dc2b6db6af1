Namespace My

    ''' <summary>The plug-in's own settings; My.Settings.Save keeps the user-scoped ones.</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared ReadOnly defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The date pattern the loaders and imports parse with.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("d/M/yyyy")>
        Public Property DateFormat() As String
            Get
                Return CType(Me("DateFormat"), String)
            End Get
            Set(value As String)
                Me("DateFormat") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BulkUploader.My.MySettings
            Get
                Return Global.BulkUploader.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
