Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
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
		 Global.System.Configuration.DefaultSettingValueAttribute("http://insurance.example:8081/settle/api"),  _
		 Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
		Public ReadOnly Property MzInterface_lanmezo_SettleAccountsServiceImplService() As String
			Get
				Return CType(Me("MzInterface_lanmezo_SettleAccountsServiceImplService"),String)
			End Get
		End Property
		
		<Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
		 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
		 Global.System.Configuration.DefaultSettingValueAttribute("Data Source=127.0.0.1,14330;Initial Catalog=his;User ID=sa;Password=sa")>  _
		Public ReadOnly Property sConn() As String
			Get
				Return CType(Me("sConn"),String)
			End Get
		End Property
		
		<Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
		 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
		 Global.System.Configuration.DefaultSettingValueAttribute("H0001")>  _
		Public ReadOnly Property strYLJGBM() As String
			Get
				Return CType(Me("strYLJGBM"),String)
			End Get
		End Property
		
		<Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
		 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
		 Global.System.Configuration.DefaultSettingValueAttribute("示例医院")>  _
		Public ReadOnly Property strBT() As String
			Get
				Return CType(Me("strBT"),String)
			End Get
		End Property
	End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.MzInterface.My.MySettings
            Get
                Return Global.MzInterface.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
