' The settings of this part whose generated file was missing: EditorPath (DirectCAD.ShowLog opens the log with it).
Namespace My
    Partial Friend NotInheritable Class MySettings
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("notepad.exe")>
        Public Property EditorPath() As String
            Get
                Return CType(Me("EditorPath"), String)
            End Get
            Set(value As String)
                Me("EditorPath") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
