Namespace My

    ''' <summary>The back office's user settings; a value set is saved at once, so it outlives the program.</summary>
    Friend NotInheritable Class MySettings
        Inherits System.Configuration.ApplicationSettingsBase

        Private Shared ReadOnly defaultInstance As New MySettings

        Public Shared ReadOnly Property [Default] As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The plain connection string of the register's database.</summary>
        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("")>
        Public Property connectdata As String
            Get
                Return CStr(Me("connectdata"))
            End Get
            Set(value As String)
                Me("connectdata") = value
                Save()
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
