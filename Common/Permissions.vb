' Gives shared code the application's permission names, passing AllPermissions through from
' LightSwitch's ApplicationPermissions and defining SecurityAdministration as a constant
' identifier.
Option Strict Off

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
Public Module Permissions

    ''' <summary>
    ''' Each read delegates to ApplicationPermissions, and this module keeps no copy.
    ''' </summary>
    Public ReadOnly Property AllPermissions As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Get
            Return Global.Microsoft.LightSwitch.Security.ApplicationPermissions.AllPermissions
        End Get
    End Property

    ''' <summary>
    ''' Being a Const, this string is compiled into referencing code.
    ''' </summary>
    Public Const SecurityAdministration As String = "Microsoft.LightSwitch.Security:SecurityAdministration"

End Module ' Permissions
