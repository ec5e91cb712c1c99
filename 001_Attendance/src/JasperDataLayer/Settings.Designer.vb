Option Strict On
Option Explicit On


Imports Attendance
Namespace Global.JasperDataLayer
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""C:\Jasper.net\db\Dundas Location.mdb"";P"& _ 
            "ersist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")>  _
        Public ReadOnly Property Dundas_LocationConnectionString() As String
            Get
                Return CType(Me("Dundas_LocationConnectionString"),String)
            End Get
        End Property
    End Class
End Namespace


<Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Module SettingsAccessor
    
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
    Friend ReadOnly Property Settings() As Global.JasperDataLayer.MySettings
        Get
            Return Global.JasperDataLayer.MySettings.Default
        End Get
    End Property
End Module
