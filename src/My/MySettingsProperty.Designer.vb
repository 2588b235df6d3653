Option Strict On
Option Explicit On


Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

#Disable Warning BC30057 ' Für diesen Elementtyp in einem Standardmodul ist nur eine Shared-Eigenschaft zulässig.
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.BodyScanK.My.MySettings
#Enable Warning BC30057 ' Für diesen Elementtyp in einem Standardmodul ist nur eine Shared-Eigenschaft zulässig.
            Get
                Return Global.BodyScanK.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
