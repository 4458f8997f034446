Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        '''<summary>True once the settings of an earlier version have been taken over.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Upgraded() As Boolean
            Get
                Return CType(Me("Upgraded"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Upgraded") = value
            End Set
        End Property

        '''<summary>Whether the splash screen shows at the start.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UM4_ShowSplash() As Boolean
            Get
                Return CType(Me("UM4_ShowSplash"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_ShowSplash") = value
            End Set
        End Property

        '''<summary>Whether the clients of older versions are listed at the start.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UM4_ShowOutdatedClients() As Boolean
            Get
                Return CType(Me("UM4_ShowOutdatedClients"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_ShowOutdatedClients") = value
            End Set
        End Property

        '''<summary>Whether the program looks for updates at the start.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_AutoUpdate() As Boolean
            Get
                Return CType(Me("UM4_AutoUpdate"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_AutoUpdate") = value
            End Set
        End Property

        '''<summary>The automatic log-on: NONE, or the mode of the log-on button chosen last.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UM4_LoginMode() As String
            Get
                Return CType(Me("UM4_LoginMode"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_LoginMode") = value
            End Set
        End Property

        '''<summary>The user ID of the automatic manual log-on.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UM4_LoginID() As String
            Get
                Return CType(Me("UM4_LoginID"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_LoginID") = value
            End Set
        End Property

        '''<summary>The encrypted password of the automatic manual log-on.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UM4_LoginPassword() As String
            Get
                Return CType(Me("UM4_LoginPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_LoginPassword") = value
            End Set
        End Property

        '''<summary>Where the calendar opens: 0 the business year, 1 the current month, 2 January.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property UM4_CalendarStart() As Integer
            Get
                Return CType(Me("UM4_CalendarStart"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UM4_CalendarStart") = value
            End Set
        End Property

        '''<summary>The default order of the employees in the calendar.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("BY_NAME")>
        Public Property UM4_SortEmployeesBy() As String
            Get
                Return CType(Me("UM4_SortEmployeesBy"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_SortEmployeesBy") = value
            End Set
        End Property

        '''<summary>Whether the calendar shows the substitutions.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_ShowSubstitutions() As Boolean
            Get
                Return CType(Me("UM4_ShowSubstitutions"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_ShowSubstitutions") = value
            End Set
        End Property

        '''<summary>Whether the calendar shows cancelled and dismissed entries.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_ShowCanceledEntries() As Boolean
            Get
                Return CType(Me("UM4_ShowCanceledEntries"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_ShowCanceledEntries") = value
            End Set
        End Property

        '''<summary>Whether the calendar shows the projects.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UM4_ShowProjects() As Boolean
            Get
                Return CType(Me("UM4_ShowProjects"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_ShowProjects") = value
            End Set
        End Property

        '''<summary>Whether the calendar marks the entry and leaving dates.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_DetectDayOfEntryAndSeparation() As Boolean
            Get
                Return CType(Me("UM4_DetectDayOfEntryAndSeparation"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_DetectDayOfEntryAndSeparation") = value
            End Set
        End Property

        '''<summary>Whether the calendar shows the personnel numbers.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_DisplayPersonalNumbers() As Boolean
            Get
                Return CType(Me("UM4_DisplayPersonalNumbers"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_DisplayPersonalNumbers") = value
            End Set
        End Property

        '''<summary>Whether the calendar shows the birthdays.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UM4_DisplayBirthdays() As Boolean
            Get
                Return CType(Me("UM4_DisplayBirthdays"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_DisplayBirthdays") = value
            End Set
        End Property

        '''<summary>The place of the ribbon's quick access toolbar.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>
        Public Property UM4_QuickAccessToolbar_Layout() As DevComponents.DotNetBar.eQatLayout
            Get
                Return CType(Me("UM4_QuickAccessToolbar_Layout"), DevComponents.DotNetBar.eQatLayout)
            End Get
            Set(ByVal value As DevComponents.DotNetBar.eQatLayout)
                Me("UM4_QuickAccessToolbar_Layout") = value
            End Set
        End Property

        '''<summary>The name shown in the employee information.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UM4_EmployeeInfoName() As String
            Get
                Return CType(Me("UM4_EmployeeInfoName"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_EmployeeInfoName") = value
            End Set
        End Property

        '''<summary>Whether the leave data of the employee information are expanded.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UM4_EmployeeInfoLeave() As Boolean
            Get
                Return CType(Me("UM4_EmployeeInfoLeave"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_EmployeeInfoLeave") = value
            End Set
        End Property

        '''<summary>Whether the notes of the employee information are expanded.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property UM4_EmployeeInfoOvertime() As Boolean
            Get
                Return CType(Me("UM4_EmployeeInfoOvertime"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_EmployeeInfoOvertime") = value
            End Set
        End Property

        '''<summary>The options of the month overview print, one 0 or 1 for each check box.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UM4_Month_Checkedboxes() As String
            Get
                Return CType(Me("UM4_Month_Checkedboxes"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_Month_Checkedboxes") = value
            End Set
        End Property

        '''<summary>The line height of the month overview print.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public Property UM4_Month_LineHeight() As Integer
            Get
                Return CType(Me("UM4_Month_LineHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UM4_Month_LineHeight") = value
            End Set
        End Property

        '''<summary>The ID of the date list that the month overview prints.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UM4_Month_SelectedDateList() As String
            Get
                Return CType(Me("UM4_Month_SelectedDateList"), String)
            End Get
            Set(ByVal value As String)
                Me("UM4_Month_SelectedDateList") = value
            End Set
        End Property

        '''<summary>Whether the absences panel opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_Absences() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_Absences"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_Absences") = value
            End Set
        End Property

        '''<summary>Whether the global settings panel opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_GlobalSettings() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_GlobalSettings"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_GlobalSettings") = value
            End Set
        End Property

        '''<summary>Whether the holidays panel opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_Holidays() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_Holidays"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_Holidays") = value
            End Set
        End Property

        '''<summary>Whether the messages panel opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_Messages() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_Messages"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_Messages") = value
            End Set
        End Property

        '''<summary>Whether the overtime panel opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_Overtime() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_Overtime"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_Overtime") = value
            End Set
        End Property

        '''<summary>Whether the projects panel opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_Projects() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_Projects"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_Projects") = value
            End Set
        End Property

        '''<summary>Whether the user administration opens in a window of its own.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UM4_UI_PopUp_UserAdministration() As Boolean
            Get
                Return CType(Me("UM4_UI_PopUp_UserAdministration"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UM4_UI_PopUp_UserAdministration") = value
            End Set
        End Property

        '''<summary>The connection to the UM4 database; the connectionStrings section holds it (encrypted, or plain when it starts with "Data Source").</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property UM4_DataConnectionString() As String
            Get
                Return CType(Me("UM4_DataConnectionString"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Urlaubsmanager4.My.MySettings
            Get
                Return Global.Urlaubsmanager4.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
