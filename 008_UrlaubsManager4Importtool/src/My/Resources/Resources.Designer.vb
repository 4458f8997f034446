Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("UrlaubsManager4_Importtool.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property MSG_AddCalendarEntryDays() As String
            Get
                Return ResourceManager.GetString("MSG_AddCalendarEntryDays", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_DbConSuccessful() As String
            Get
                Return ResourceManager.GetString("MSG_DbConSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportAbsences() As String
            Get
                Return ResourceManager.GetString("MSG_ImportAbsences", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportAbsenceSettings() As String
            Get
                Return ResourceManager.GetString("MSG_ImportAbsenceSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportAliases() As String
            Get
                Return ResourceManager.GetString("MSG_ImportAliases", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportCustomFields() As String
            Get
                Return ResourceManager.GetString("MSG_ImportCustomFields", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportDatebars() As String
            Get
                Return ResourceManager.GetString("MSG_ImportDatebars", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportDependencies() As String
            Get
                Return ResourceManager.GetString("MSG_ImportDependencies", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportEntries() As String
            Get
                Return ResourceManager.GetString("MSG_ImportEntries", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportEntryChanges() As String
            Get
                Return ResourceManager.GetString("MSG_ImportEntryChanges", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportEntryComments() As String
            Get
                Return ResourceManager.GetString("MSG_ImportEntryComments", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportGlobalDefaults() As String
            Get
                Return ResourceManager.GetString("MSG_ImportGlobalDefaults", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportGlobalSettings() As String
            Get
                Return ResourceManager.GetString("MSG_ImportGlobalSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportManualOvertime() As String
            Get
                Return ResourceManager.GetString("MSG_ImportManualOvertime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportMessages() As String
            Get
                Return ResourceManager.GetString("MSG_ImportMessages", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportNotes() As String
            Get
                Return ResourceManager.GetString("MSG_ImportNotes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportNotificationRules() As String
            Get
                Return ResourceManager.GetString("MSG_ImportNotificationRules", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportOrganisationalUnits() As String
            Get
                Return ResourceManager.GetString("MSG_ImportOrganisationalUnits", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportProjectMembers() As String
            Get
                Return ResourceManager.GetString("MSG_ImportProjectMembers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportProjects() As String
            Get
                Return ResourceManager.GetString("MSG_ImportProjects", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportQualifications() As String
            Get
                Return ResourceManager.GetString("MSG_ImportQualifications", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportSuccessful() As String
            Get
                Return ResourceManager.GetString("MSG_ImportSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportUserFieldData() As String
            Get
                Return ResourceManager.GetString("MSG_ImportUserFieldData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportUserFields() As String
            Get
                Return ResourceManager.GetString("MSG_ImportUserFields", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportUserPermissions() As String
            Get
                Return ResourceManager.GetString("MSG_ImportUserPermissions", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportUserQualifications() As String
            Get
                Return ResourceManager.GetString("MSG_ImportUserQualifications", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportUsers() As String
            Get
                Return ResourceManager.GetString("MSG_ImportUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ImportVacationLimit() As String
            Get
                Return ResourceManager.GetString("MSG_ImportVacationLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_InsertSeparationChar() As String
            Get
                Return ResourceManager.GetString("MSG_InsertSeparationChar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_LoadAMB() As String
            Get
                Return ResourceManager.GetString("MSG_LoadAMB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_LoadAMBShort() As String
            Get
                Return ResourceManager.GetString("MSG_LoadAMBShort", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_Loading() As String
            Get
                Return ResourceManager.GetString("MSG_Loading", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_LoadSuccessful() As String
            Get
                Return ResourceManager.GetString("MSG_LoadSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_NoDataAvailable() As String
            Get
                Return ResourceManager.GetString("MSG_NoDataAvailable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_OpenAMB() As String
            Get
                Return ResourceManager.GetString("MSG_OpenAMB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_UpdatingDatabase() As String
            Get
                Return ResourceManager.GetString("MSG_UpdatingDatabase", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_AddField_SubstitutionRequired() As String
            Get
                Return ResourceManager.GetString("MSSQL_AddField_SubstitutionRequired", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Chech_Extendet_Notofications() As String
            Get
                Return ResourceManager.GetString("MSSQL_Chech_Extendet_Notofications", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_CheckFieldCalculatedChargeInDays() As String
            Get
                Return ResourceManager.GetString("MSSQL_CheckFieldCalculatedChargeInDays", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_CheckFieldExchangeSyncOwnInPersonal() As String
            Get
                Return ResourceManager.GetString("MSSQL_CheckFieldExchangeSyncOwnInPersonal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_CheckFieldImported() As String
            Get
                Return ResourceManager.GetString("MSSQL_CheckFieldImported", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_CheckYearLock() As String
            Get
                Return ResourceManager.GetString("MSSQL_CheckYearLock", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Create_Extended_Notifications() As String
            Get
                Return ResourceManager.GetString("MSSQL_Create_Extended_Notifications", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_CreateUM3IncludedFields() As String
            Get
                Return ResourceManager.GetString("MSSQL_CreateUM3IncludedFields", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_CreateYearLock() As String
            Get
                Return ResourceManager.GetString("MSSQL_CreateYearLock", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DeclareCalIDVar() As String
            Get
                Return ResourceManager.GetString("MSSQL_DeclareCalIDVar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Del_User_has_Authorisation() As String
            Get
                Return ResourceManager.GetString("MSSQL_Del_User_has_Authorisation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Del_User_Has_Skill() As String
            Get
                Return ResourceManager.GetString("MSSQL_Del_User_Has_Skill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Del_UserNote() As String
            Get
                Return ResourceManager.GetString("MSSQL_Del_UserNote", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalculation() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalculation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalendarEntry() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalendarEntry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalendarEntryApprovalSetting() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalendarEntryApprovalSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalendarEntryChange() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalendarEntryChange", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalendarEntryType() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalendarEntryType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalendarEntryUserField() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalendarEntryUserField", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelCalendarEntryUserFieldValue() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelCalendarEntryUserFieldValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelDateBars() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelDateBars", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelGlobalOrganisationalUnitWorkDay() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelGlobalOrganisationalUnitWorkDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelMessage() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelOrganisationalUnit() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelOrganisationalUnit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelProjects() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelProjects", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelSkill() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelSkill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelSkillCategory() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelSkillCategory", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelTimeTable() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelTimeTable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelTimeTableActions() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelTimeTableActions", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelTimeUeberstunden() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelTimeUeberstunden", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelTimeUeberstundenSonderkonto() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelTimeUeberstundenSonderkonto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelUser() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelUserAttribute() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelUserAttribute", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelUserHasAttribute() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelUserHasAttribute", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelUserSettings() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelUserSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_DelVacationLimit() As String
            Get
                Return ResourceManager.GetString("MSSQL_DelVacationLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_FixCalendarEntryCalc() As String
            Get
                Return ResourceManager.GetString("MSSQL_FixCalendarEntryCalc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_FixEmptyInUser() As String
            Get
                Return ResourceManager.GetString("MSSQL_FixEmptyInUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_GetLastEntryId() As String
            Get
                Return ResourceManager.GetString("MSSQL_GetLastEntryId", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Insert_Authorisation() As String
            Get
                Return ResourceManager.GetString("MSSQL_Insert_Authorisation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_GlobalParameter() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_GlobalParameter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Insert_ManualOvertime() As String
            Get
                Return ResourceManager.GetString("MSSQL_Insert_ManualOvertime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_OrganisationalUnit() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_OrganisationalUnit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_User() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_User", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Insert_User_has_Skill() As String
            Get
                Return ResourceManager.GetString("MSSQL_Insert_User_has_Skill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserChildren() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserChildren", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserCompany() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserCompany", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserEmail() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserEmail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserFamilyStatus() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserFamilyStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserGender() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserGender", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserInfo() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Insert_UserNote() As String
            Get
                Return ResourceManager.GetString("MSSQL_Insert_UserNote", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserOrgAlias() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserOrgAlias", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserOrgUnit() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserOrgUnit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserOrgUnitDependency() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserOrgUnitDependency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserPersonalNumber() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserPersonalNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserPosition() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserPosition", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserTelephone() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserTelephone", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserVacationLimitWithoutExpiry() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserVacationLimitWithoutExpiry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserVakationLimit() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserVakationLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserVakationLimitFull() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserVakationLimitFull", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserVakationLimitWithPrevYear() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserVakationLimitWithPrevYear", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_INSERT_UserWorkday() As String
            Get
                Return ResourceManager.GetString("MSSQL_INSERT_UserWorkday", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertCalendarEntry() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertCalendarEntry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertCalendarEntryApprovalSetting() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertCalendarEntryApprovalSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertCalendarEntryChange() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertCalendarEntryChange", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertCalendarEntryUserField() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertCalendarEntryUserField", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertDateBar() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertDateBar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertDateList() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertDateList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertOverTimeChange() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertOverTimeChange", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertSkill() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertSkill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_InsertUserAttribute() As String
            Get
                Return ResourceManager.GetString("MSSQL_InsertUserAttribute", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_Set_Extendet_Notifications() As String
            Get
                Return ResourceManager.GetString("MSSQL_Set_Extendet_Notifications", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SET_IDENTITY_INSERT() As String
            Get
                Return ResourceManager.GetString("MSSQL_SET_IDENTITY_INSERT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetCalendarEntryType() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetCalendarEntryType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetCalendarEntryUserFieldValue() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetCalendarEntryUserFieldValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetMessage() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetOrganisationalUnitWorkDay() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetOrganisationalUnitWorkDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetOverTimeFixTypes() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetOverTimeFixTypes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetUserCustomAttribute() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetUserCustomAttribute", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_SetUserRegion() As String
            Get
                Return ResourceManager.GetString("MSSQL_SetUserRegion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UPDATE_Deputy() As String
            Get
                Return ResourceManager.GetString("MSSQL_UPDATE_Deputy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateCalculatedChargeInDays01GetCalendarEntriesOfUsers() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateCalculatedChargeInDays01GetCalendarEntriesOfUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateCalculatedChargeInDays02GetCalendarEntriesOfDeputies() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateCalculatedChargeInDays02GetCalendarEntriesOfDeputies", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateCalculatedChargeInDays03GetCalendarEntriesByTypeList() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateCalculatedChargeInDays03GetCalendarEntriesByTypeList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateField_SubstitutionRequired() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateField_SubstitutionRequired", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateFieldCalculatedChargeInDays() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateFieldCalculatedChargeInDays", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateFieldExchangeSyncOwnInPersonal() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateFieldExchangeSyncOwnInPersonal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSSQL_UpdateFieldImported() As String
            Get
                Return ResourceManager.GetString("MSSQL_UpdateFieldImported", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WORD_DbConnection() As String
            Get
                Return ResourceManager.GetString("WORD_DbConnection", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WORD_InputError() As String
            Get
                Return ResourceManager.GetString("WORD_InputError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WORD_Loading() As String
            Get
                Return ResourceManager.GetString("WORD_Loading", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WORD_No() As String
            Get
                Return ResourceManager.GetString("WORD_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WORD_Of() As String
            Get
                Return ResourceManager.GetString("WORD_Of", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WORD_Yes() As String
            Get
                Return ResourceManager.GetString("WORD_Yes", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
