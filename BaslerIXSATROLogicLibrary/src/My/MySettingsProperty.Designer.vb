Namespace My

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Basler.IXSATRO.LogicLibrary.My.MySettings
            Get
                Return Global.Basler.IXSATRO.LogicLibrary.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
