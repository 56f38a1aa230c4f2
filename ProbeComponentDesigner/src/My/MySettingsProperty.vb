Namespace My

    ''' <summary>
    ''' Hands out the program's settings as My.Settings.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.ProbeComponentDesigner.MySettings
            Get
                Return Global.ProbeComponentDesigner.MySettings.Default
            End Get
        End Property

    End Module
End Namespace
