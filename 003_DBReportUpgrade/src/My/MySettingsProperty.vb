Namespace My

    ''' <summary>
    ''' Gives My.Settings: the one shared MySettings instance.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.DBReportUpgrade.My.MySettings
            Get
                Return Global.DBReportUpgrade.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
