' Makes the shared settings instance available as My.Settings, without naming the module or the
' class.
Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.K1UILibrary.My.MySettings
            Get
                ' Each read returns the same instance that MySettings.Default holds.
                Return Global.K1UILibrary.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
