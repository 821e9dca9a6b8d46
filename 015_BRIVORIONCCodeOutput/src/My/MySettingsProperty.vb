' Exposes My.Settings as the shared default MySettings instance, so every caller reads and writes
' the same settings object. HideModuleName lets code write My.Settings without naming
' MySettingsProperty.
Option Strict On
Option Explicit On


Namespace My
    
  <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
   Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
   Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
   Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.BRIVORIO.NCCodeOutput.My.MySettings
            Get
                Return Global.BRIVORIO.NCCodeOutput.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
