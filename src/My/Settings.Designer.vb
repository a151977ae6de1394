Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.5.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property lang() As String
            Get
                Return CType(Me("lang"),String)
            End Get
            Set
                Me("lang") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/translate.htm")>  _
        Public Property u_translate() As String
            Get
                Return CType(Me("u_translate"),String)
            End Get
            Set
                Me("u_translate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/?source=wekl-ui")>  _
        Public Property u_company() As String
            Get
                Return CType(Me("u_company"),String)
            End Get
            Set
                Me("u_company") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/sc/?source=wekl-ui")>  _
        Public Property u_company_sc() As String
            Get
                Return CType(Me("u_company_sc"),String)
            End Get
            Set
                Me("u_company_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/tc/?source=wekl-ui")>  _
        Public Property u_company_tc() As String
            Get
                Return CType(Me("u_company_tc"),String)
            End Get
            Set
                Me("u_company_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/wekl/?source=ui")>  _
        Public Property u_home() As String
            Get
                Return CType(Me("u_home"),String)
            End Get
            Set
                Me("u_home") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/sc/wekl/?source=ui")>  _
        Public Property u_home_sc() As String
            Get
                Return CType(Me("u_home_sc"),String)
            End Get
            Set
                Me("u_home_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/tc/wekl/?source=ui")>  _
        Public Property u_home_tc() As String
            Get
                Return CType(Me("u_home_tc"),String)
            End Get
            Set
                Me("u_home_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property upgraded() As Boolean
            Get
                Return CType(Me("upgraded"),Boolean)
            End Get
            Set
                Me("upgraded") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property key() As String
            Get
                Return CType(Me("key"),String)
            End Get
            Set
                Me("key") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property u_show_help() As String
            Get
                Return CType(Me("u_show_help"),String)
            End Get
            Set
                Me("u_show_help") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/contact.htm")>  _
        Public Property u_support() As String
            Get
                Return CType(Me("u_support"),String)
            End Get
            Set
                Me("u_support") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/wekl/order.htm?source=ui")>  _
        Public Property u_order() As String
            Get
                Return CType(Me("u_order"),String)
            End Get
            Set
                Me("u_order") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/sc/wekl/order.htm?source=ui")>  _
        Public Property u_order_sc() As String
            Get
                Return CType(Me("u_order_sc"),String)
            End Get
            Set
                Me("u_order_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/tc/wekl/order.htm?source=ui")>  _
        Public Property u_order_tc() As String
            Get
                Return CType(Me("u_order_tc"),String)
            End Get
            Set
                Me("u_order_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/vers/wekl.txt")>  _
        Public Property u_ver() As String
            Get
                Return CType(Me("u_ver"),String)
            End Get
            Set
                Me("u_ver") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/wekl/?selectedTab=updates")>  _
        Public Property u_updates() As String
            Get
                Return CType(Me("u_updates"),String)
            End Get
            Set
                Me("u_updates") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/sc/wekl/?selectedTab=updates")>  _
        Public Property u_updates_sc() As String
            Get
                Return CType(Me("u_updates_sc"),String)
            End Get
            Set
                Me("u_updates_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/tc/wekl/?selectedTab=updates")>  _
        Public Property u_updates_tc() As String
            Get
                Return CType(Me("u_updates_tc"),String)
            End Get
            Set
                Me("u_updates_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/files/wekl.exe")>  _
        Public Property u_installer() As String
            Get
                Return CType(Me("u_installer"),String)
            End Get
            Set
                Me("u_installer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/wekl/?selectedTab=usage")>  _
        Public Property u_help() As String
            Get
                Return CType(Me("u_help"),String)
            End Get
            Set
                Me("u_help") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/sc/wekl/?selectedTab=usage")>  _
        Public Property u_help_sc() As String
            Get
                Return CType(Me("u_help_sc"),String)
            End Get
            Set
                Me("u_help_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/tc/wekl/?selectedTab=usage")>  _
        Public Property u_help_tc() As String
            Get
                Return CType(Me("u_help_tc"),String)
            End Get
            Set
                Me("u_help_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/wekl/?selectedTab=recommend")>  _
        Public Property u_recommend() As String
            Get
                Return CType(Me("u_recommend"),String)
            End Get
            Set
                Me("u_recommend") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/sc/wekl/?selectedTab=recommend")>  _
        Public Property u_recommend_sc() As String
            Get
                Return CType(Me("u_recommend_sc"),String)
            End Get
            Set
                Me("u_recommend_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.SolroMex.example/tc/wekl/?selectedTab=recommend")>  _
        Public Property u_recommend_tc() As String
            Get
                Return CType(Me("u_recommend_tc"),String)
            End Get
            Set
                Me("u_recommend_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/sc/contact.htm")>  _
        Public Property u_support_sc() As String
            Get
                Return CType(Me("u_support_sc"),String)
            End Get
            Set
                Me("u_support_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/tc/contact.htm")>  _
        Public Property u_support_tc() As String
            Get
                Return CType(Me("u_support_tc"),String)
            End Get
            Set
                Me("u_support_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/we/?source=wekl-ui")>  _
        Public Property u_we() As String
            Get
                Return CType(Me("u_we"),String)
            End Get
            Set
                Me("u_we") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/sc/we/?source=wekl-ui")>  _
        Public Property u_we_sc() As String
            Get
                Return CType(Me("u_we_sc"),String)
            End Get
            Set
                Me("u_we_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/tc/we/?source=wekl-ui")>  _
        Public Property u_we_tc() As String
            Get
                Return CType(Me("u_we_tc"),String)
            End Get
            Set
                Me("u_we_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.facebook.com/SolroMexware/")>  _
        Public Property u_facebook() As String
            Get
                Return CType(Me("u_facebook"),String)
            End Get
            Set
                Me("u_facebook") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://twitter.com/WeldaLor")>  _
        Public Property u_twitter() As String
            Get
                Return CType(Me("u_twitter"),String)
            End Get
            Set
                Me("u_twitter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/contact.htm?selectedTab=key")>  _
        Public Property u_key() As String
            Get
                Return CType(Me("u_key"),String)
            End Get
            Set
                Me("u_key") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/sc/contact.htm?selectedTab=key")>  _
        Public Property u_key_sc() As String
            Get
                Return CType(Me("u_key_sc"),String)
            End Get
            Set
                Me("u_key_sc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.solromex.example/tc/contact.htm?selectedTab=key")>  _
        Public Property u_key_tc() As String
            Get
                Return CType(Me("u_key_tc"),String)
            End Get
            Set
                Me("u_key_tc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property auto_run() As Boolean
            Get
                Return CType(Me("auto_run"),Boolean)
            End Get
            Set
                Me("auto_run") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property to_tray() As Boolean
            Get
                Return CType(Me("to_tray"),Boolean)
            End Get
            Set
                Me("to_tray") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8765/verify")>  _
        Public Property u_license() As String
            Get
                Return CType(Me("u_license"),String)
            End Get
            Set
                Me("u_license") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
