Namespace My

    Partial Friend NotInheritable Class MySettings
        ''' <summary>
        ''' Mono writes a user setting that was never changed as an empty value, so every one is
        ''' set to its own value before saving. MG_CodeBar compiles this file into its own settings.
        ''' </summary>
        Public Overrides Sub Save()
            For Each setting As Global.System.Configuration.SettingsProperty In Properties
                If setting.Attributes(GetType(Global.System.Configuration.UserScopedSettingAttribute)) IsNot Nothing Then Me(setting.Name) = Me(setting.Name)
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace
