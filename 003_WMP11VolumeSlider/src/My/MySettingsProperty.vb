Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.WMP11_VolumeSlider.My.MySettings
            Get
                ' Every use of My.Settings returns this one shared default instance, so all code
                ' reads and writes the same settings object.
                Return Global.WMP11_VolumeSlider.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
