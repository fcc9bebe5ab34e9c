Option Strict On
Option Explicit On


Namespace My

    ''' <summary>
    ''' This attribute lets callers write My.Settings without naming the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.MTKExtractor.My.MySettings
            Get
                ' Hands back the shared MySettings.Default rather than building a new settings
                ' object.
                Return Global.MTKExtractor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
