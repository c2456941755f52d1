Namespace My

    ''' <summary>
    ''' The attribute lets callers write My.Settings without naming this module; the property
    ''' returns MySettings.Default.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.IBIS2.My.MySettings
            Get
                Return Global.IBIS2.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
