' Makes the project's settings reachable as My.Settings by returning MySettings.Default from a
' read-only module property.
Option Strict On
Option Explicit On

Namespace My
    
    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming MySettingsProperty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.InventorMatProp2.My.MySettings
            Get
                Return Global.InventorMatProp2.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
