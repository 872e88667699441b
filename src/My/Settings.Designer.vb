Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LocalHost")>  _
        Public ReadOnly Property DBServer() As String
            Get
                Return CType(Me("DBServer"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DB__TPPos")>  _
        Public ReadOnly Property DBName() As String
            Get
                Return CType(Me("DBName"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sa")>  _
        Public ReadOnly Property DBUserName() As String
            Get
                Return CType(Me("DBUserName"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DB_PASSWORD_PLACEHOLDER")>  _
        Public ReadOnly Property DBUserPwd() As String
            Get
                Return CType(Me("DBUserPwd"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("pXgX7xR/6US8r1oSYib0Kg==")>  _
        Public ReadOnly Property ApplicationID() As String
            Get
                Return CType(Me("ApplicationID"),String)
            End Get
        End Property
        
        Public ReadOnly Property DBParams() As Global.Crono.DB.SqlServer.SqlServerRepository.DBParams
            Get
                If (Not (Me._DBParams) Is Nothing) Then
                    Return Me._DBParams
                Else
                    Me._DBParams = New Global.Crono.DB.SqlServer.SqlServerRepository.DBParams() With {
                        .DBServer = My.Settings.DBServer,
                        .DBName = My.Settings.DBName,
                        .DBUserName = My.Settings.DBUserName,
                        .DBUserPwd = Global.Crono.Shared.extEncrypt.Decode(My.Settings.DBUserPwd, "ENCRYPTION_KEY_PLACEHOLDER")}
                    Return Me._DBParams
                End If
            End Get
        End Property
        
        Private _DBParams As Global.Crono.DB.SqlServer.SqlServerRepository.DBParams
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.MCronoWEB.My.MySettings
            Get
                Return Global.MCronoWEB.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
