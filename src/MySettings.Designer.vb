Option Strict On
Option Explicit On

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.1.0.0"),
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute("True")>
    Public Property AppCmdNewQAT_Visible() As Boolean
        Get
            Return CType(Me("AppCmdNewQAT_Visible"), Boolean)
        End Get
        Set(value As Boolean)
            Me("AppCmdNewQAT_Visible") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute("True")>
    Public Property AppCmdOpenQAT_Visible() As Boolean
        Get
            Return CType(Me("AppCmdOpenQAT_Visible"), Boolean)
        End Get
        Set(value As Boolean)
            Me("AppCmdOpenQAT_Visible") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute("True")>
    Public Property AppCmdSaveAsQAT_Visible() As Boolean
        Get
            Return CType(Me("AppCmdSaveAsQAT_Visible"), Boolean)
        End Get
        Set(value As Boolean)
            Me("AppCmdSaveAsQAT_Visible") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute("True")>
    Public Property AppCmdCloseQAT_Visible() As Boolean
        Get
            Return CType(Me("AppCmdCloseQAT_Visible"), Boolean)
        End Get
        Set(value As Boolean)
            Me("AppCmdCloseQAT_Visible") = value
        End Set
    End Property
End Class
