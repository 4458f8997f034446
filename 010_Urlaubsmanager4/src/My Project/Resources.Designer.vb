Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Urlaubsmanager4.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ERR_DB_MissingSP() As String
            Get
                Return ResourceManager.GetString("ERR_DB_MissingSP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EULA_UM_ZE__2017_06() As String
            Get
                Return ResourceManager.GetString("EULA_UM_ZE__2017_06", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_ApproveCancelation() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_ApproveCancelation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_ApproveDeputyRequest() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_ApproveDeputyRequest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_ApproveEntry() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_ApproveEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_DismissCancelation() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_DismissCancelation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_DismissEntry() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_DismissEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_OpenMainView() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_OpenMainView", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAIL_LINK_RejectDeputyRequest() As String
            Get
                Return ResourceManager.GetString("MAIL_LINK_RejectDeputyRequest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_AddOn() As String
            Get
                Return ResourceManager.GetString("MOD_AddOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_AlwaysValid() As String
            Get
                Return ResourceManager.GetString("MOD_AlwaysValid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_PersonalStrength() As String
            Get
                Return ResourceManager.GetString("MOD_PersonalStrength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_Qualifications() As String
            Get
                Return ResourceManager.GetString("MOD_Qualifications", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_Reminder() As String
            Get
                Return ResourceManager.GetString("MOD_Reminder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_TimeProjects() As String
            Get
                Return ResourceManager.GetString("MOD_TimeProjects", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_TimeRegistration() As String
            Get
                Return ResourceManager.GetString("MOD_TimeRegistration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_TimeTypes() As String
            Get
                Return ResourceManager.GetString("MOD_TimeTypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MOD_WebAccess() As String
            Get
                Return ResourceManager.GetString("MOD_WebAccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AbsencePresenceOnly() As String
            Get
                Return ResourceManager.GetString("MSG_AbsencePresenceOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Adding() As String
            Get
                Return ResourceManager.GetString("MSG_Adding", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AddingSelectedUnits() As String
            Get
                Return ResourceManager.GetString("MSG_AddingSelectedUnits", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AddUser() As String
            Get
                Return ResourceManager.GetString("MSG_AddUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AdjustAnnualForEntryDate() As String
            Get
                Return ResourceManager.GetString("MSG_AdjustAnnualForEntryDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ApplyingExpiryDates() As String
            Get
                Return ResourceManager.GetString("MSG_ApplyingExpiryDates", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ApplyingViewSettings() As String
            Get
                Return ResourceManager.GetString("MSG_ApplyingViewSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_APPLYINGYEARDEFAULTS() As String
            Get
                Return ResourceManager.GetString("MSG_APPLYINGYEARDEFAULTS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AtLeastOneWeekday() As String
            Get
                Return ResourceManager.GetString("MSG_AtLeastOneWeekday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AttachingEntriesToEmployees() As String
            Get
                Return ResourceManager.GetString("MSG_AttachingEntriesToEmployees", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AttachingEntryXofX() As String
            Get
                Return ResourceManager.GetString("MSG_AttachingEntryXofX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AttachingHolidaysToEmployees() As String
            Get
                Return ResourceManager.GetString("MSG_AttachingHolidaysToEmployees", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_AttachingX() As String
            Get
                Return ResourceManager.GetString("MSG_AttachingX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_CalendarEntryTypeDeletion() As String
            Get
                Return ResourceManager.GetString("MSG_CalendarEntryTypeDeletion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_CancelApplicationQuestion() As String
            Get
                Return ResourceManager.GetString("MSG_CancelApplicationQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_CheckingEntryCreationForUser() As String
            Get
                Return ResourceManager.GetString("MSG_CheckingEntryCreationForUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_CheckingSkillAttendance() As String
            Get
                Return ResourceManager.GetString("MSG_CheckingSkillAttendance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Confirm_DatebarEntriesDelete() As String
            Get
                Return ResourceManager.GetString("MSG_Confirm_DatebarEntriesDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Confirm_DatebarsDelete() As String
            Get
                Return ResourceManager.GetString("MSG_Confirm_DatebarsDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Confirm_RegionHolidayDelete() As String
            Get
                Return ResourceManager.GetString("MSG_Confirm_RegionHolidayDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Continue_Entry_Creation() As String
            Get
                Return ResourceManager.GetString("MSG_Continue_Entry_Creation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_CreateEntryInThePast() As String
            Get
                Return ResourceManager.GetString("MSG_CreateEntryInThePast", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_CurrentPwdWrong() As String
            Get
                Return ResourceManager.GetString("MSG_CurrentPwdWrong", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DismissedEntry() As String
            Get
                Return ResourceManager.GetString("MSG_DismissedEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_Downloading() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_Downloading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_Fail() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_Fail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_Finished() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_Finished", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_Found() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_Found", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_Importing() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_Importing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_NoNewAvailable() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_NoNewAvailable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_SearchFail() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_SearchFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_DownloadDatebar_Searching() As String
            Get
                Return ResourceManager.GetString("MSG_DownloadDatebar_Searching", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_EmailsToSent() As String
            Get
                Return ResourceManager.GetString("MSG_EmailsToSent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Error() As String
            Get
                Return ResourceManager.GetString("MSG_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ExchangeConfig_LoginFail() As String
            Get
                Return ResourceManager.GetString("MSG_ExchangeConfig_LoginFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ExchangeConfig_TestSuccess() As String
            Get
                Return ResourceManager.GetString("MSG_ExchangeConfig_TestSuccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ExchangeConfig_UnopenableFolders() As String
            Get
                Return ResourceManager.GetString("MSG_ExchangeConfig_UnopenableFolders", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ExtendedNotificationsAlreadyExists() As String
            Get
                Return ResourceManager.GetString("MSG_ExtendedNotificationsAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_GettingCalendarEntriesFromDatabase() As String
            Get
                Return ResourceManager.GetString("MSG_GettingCalendarEntriesFromDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_HistoricalWorking_Enabled() As String
            Get
                Return ResourceManager.GetString("MSG_HistoricalWorking_Enabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_InvalidWebModuleLoginName() As String
            Get
                Return ResourceManager.GetString("MSG_InvalidWebModuleLoginName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LevelConflict_alta() As String
            Get
                Return ResourceManager.GetString("MSG_LevelConflict_alta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LicenseLimitActive() As String
            Get
                Return ResourceManager.GetString("MSG_LicenseLimitActive", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LicenseLimitPassive() As String
            Get
                Return ResourceManager.GetString("MSG_LicenseLimitPassive", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingAliases() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingAliases", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingCalendarEntries() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingCalendarEntries", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingCurrentEntries() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingCurrentEntries", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingDatebars() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingDatebars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingDatebarsFor() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingDatebarsFor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingEmployeesOfUnit() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingEmployeesOfUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingMsgXofX() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingMsgXofX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingProjects() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingProjects", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingProjectsFor() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingProjectsFor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_LoadingUnitEmployees() As String
            Get
                Return ResourceManager.GetString("MSG_LoadingUnitEmployees", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_AlreadyApproved() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_AlreadyApproved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_AlreadyCancelled() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_AlreadyCancelled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_AlreadyDeputyApproved() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_AlreadyDeputyApproved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_AlreadyDisapproved() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_AlreadyDisapproved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_QuestionApprove() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_QuestionApprove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_QuestionCancel() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_QuestionCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_QuestionCancelCancel() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_QuestionCancelCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_QuestionDeputyApprove() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_QuestionDeputyApprove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_QuestionDeputyDisapprove() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_QuestionDeputyDisapprove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_MailLink_QuestionDisapprove() As String
            Get
                Return ResourceManager.GetString("MSG_MailLink_QuestionDisapprove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Mailsystem() As String
            Get
                Return ResourceManager.GetString("MSG_Mailsystem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_NewPasswordMissmatch() As String
            Get
                Return ResourceManager.GetString("MSG_NewPasswordMissmatch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_NoAutomaticLoginSet() As String
            Get
                Return ResourceManager.GetString("MSG_NoAutomaticLoginSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_OverwriteAllAnnualLeaveWarning() As String
            Get
                Return ResourceManager.GetString("MSG_OverwriteAllAnnualLeaveWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_OverwriteAllYearExpirationDatesWarning() As String
            Get
                Return ResourceManager.GetString("MSG_OverwriteAllYearExpirationDatesWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_PersonalNumberAlreadyUsed() As String
            Get
                Return ResourceManager.GetString("MSG_PersonalNumberAlreadyUsed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_PersonalNumberAndNameAlreadyUsed() As String
            Get
                Return ResourceManager.GetString("MSG_PersonalNumberAndNameAlreadyUsed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_PleasePressButtonToLogin() As String
            Get
                Return ResourceManager.GetString("MSG_PleasePressButtonToLogin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_PleaseSelectNetworkUser() As String
            Get
                Return ResourceManager.GetString("MSG_PleaseSelectNetworkUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_PreparingEntryCreation() As String
            Get
                Return ResourceManager.GetString("MSG_PreparingEntryCreation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_ReallyRecalculate() As String
            Get
                Return ResourceManager.GetString("MSG_ReallyRecalculate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_RECALCULATIONDONE() As String
            Get
                Return ResourceManager.GetString("MSG_RECALCULATIONDONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_RemoveUser() As String
            Get
                Return ResourceManager.GetString("MSG_RemoveUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Removing() As String
            Get
                Return ResourceManager.GetString("MSG_Removing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_RemovingNotSelectedUnits() As String
            Get
                Return ResourceManager.GetString("MSG_RemovingNotSelectedUnits", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_RemovingNotSelectedUsersAndAliases() As String
            Get
                Return ResourceManager.GetString("MSG_RemovingNotSelectedUsersAndAliases", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SavingEntriesInDatabase() As String
            Get
                Return ResourceManager.GetString("MSG_SavingEntriesInDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SavingEntryXoutofY() As String
            Get
                Return ResourceManager.GetString("MSG_SavingEntryXoutofY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SearchingForUpdate() As String
            Get
                Return ResourceManager.GetString("MSG_SearchingForUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SerialEntryCreationSkippedFromTo() As String
            Get
                Return ResourceManager.GetString("MSG_SerialEntryCreationSkippedFromTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SerialEntryCreationSkippedFromTo_Short() As String
            Get
                Return ResourceManager.GetString("MSG_SerialEntryCreationSkippedFromTo_Short", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SerialEntryCreationSkippedOn() As String
            Get
                Return ResourceManager.GetString("MSG_SerialEntryCreationSkippedOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_SerialEntryCreationSkippedOn_Short() As String
            Get
                Return ResourceManager.GetString("MSG_SerialEntryCreationSkippedOn_Short", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_StepXofX() As String
            Get
                Return ResourceManager.GetString("MSG_StepXofX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Update403() As String
            Get
                Return ResourceManager.GetString("MSG_Update403", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateFail() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateFileInvalid() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateFileInvalid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateNewVersion() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateNewVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateNoNewVersion() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateNoNewVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateProgress2() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateProgress2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateRequiresRestart() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateRequiresRestart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateSearchFail() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateSearchFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdateStarts() As String
            Get
                Return ResourceManager.GetString("MSG_UpdateStarts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdatingEntriesInTimeLine() As String
            Get
                Return ResourceManager.GetString("MSG_UpdatingEntriesInTimeLine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UpdatingUpdater() As String
            Get
                Return ResourceManager.GetString("MSG_UpdatingUpdater", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_User_wrote_on() As String
            Get
                Return ResourceManager.GetString("MSG_User_wrote_on", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UserDeletion() As String
            Get
                Return ResourceManager.GetString("MSG_UserDeletion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_UserFieldUnset() As String
            Get
                Return ResourceManager.GetString("MSG_UserFieldUnset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_VersionNotCompatible() As String
            Get
                Return ResourceManager.GetString("MSG_VersionNotCompatible", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG_Year_Locked() As String
            Get
                Return ResourceManager.GetString("MSG_Year_Locked", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Options() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Options", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Overtime() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Overtime", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PLUGIN_Err_Execute() As String
            Get
                Return ResourceManager.GetString("PLUGIN_Err_Execute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLUGIN_Err_Initialize() As String
            Get
                Return ResourceManager.GetString("PLUGIN_Err_Initialize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLUGIN_Err_Install() As String
            Get
                Return ResourceManager.GetString("PLUGIN_Err_Install", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLUGIN_Err_Load() As String
            Get
                Return ResourceManager.GetString("PLUGIN_Err_Load", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PLUGIN_Err_Outdated() As String
            Get
                Return ResourceManager.GetString("PLUGIN_Err_Outdated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REPORT_BlancApplicationForm() As String
            Get
                Return ResourceManager.GetString("REPORT_BlancApplicationForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REPORT_DetailReportWord() As String
            Get
                Return ResourceManager.GetString("REPORT_DetailReportWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REPORT_Jubilee() As String
            Get
                Return ResourceManager.GetString("REPORT_Jubilee", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REPORT_Requested() As String
            Get
                Return ResourceManager.GetString("REPORT_Requested", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REPORT_Selection_Monthly() As String
            Get
                Return ResourceManager.GetString("REPORT_Selection_Monthly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REPORT_SelectionEntries() As String
            Get
                Return ResourceManager.GetString("REPORT_SelectionEntries", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_ActionMessageDisplayEntryTitleMultiDay() As String
            Get
                Return ResourceManager.GetString("TEXT_ActionMessageDisplayEntryTitleMultiDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_ActionMessageDisplayEntryTitleSingleDay() As String
            Get
                Return ResourceManager.GetString("TEXT_ActionMessageDisplayEntryTitleSingleDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_BetaExpired() As String
            Get
                Return ResourceManager.GetString("TEXT_BetaExpired", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_Exchange2007AndOlder() As String
            Get
                Return ResourceManager.GetString("TEXT_Exchange2007AndOlder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_Exchange2010AndNewer() As String
            Get
                Return ResourceManager.GetString("TEXT_Exchange2010AndNewer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_ExtendedNotificationTitle() As String
            Get
                Return ResourceManager.GetString("TEXT_ExtendedNotificationTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_AddButton() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_AddButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_CancelButton() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_CancelButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_Caption() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_CategoriesLabel() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_CategoriesLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_OkButton() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_OkButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_PlacementCheckbox() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_PlacementCheckbox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_QATDialog_RemoveButton() As String
            Get
                Return ResourceManager.GetString("TEXT_QATDialog_RemoveButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_MaximizeRibbon() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_MaximizeRibbon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_MinimizeRibbon() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_MinimizeRibbon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_QATAddItem() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_QATAddItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_QATCustomizeMenuLabel() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_QATCustomizeMenuLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_QATCustomizeText() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_QATCustomizeText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_QATPlaceAboveRibbon() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_QATPlaceAboveRibbon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RibbonControl_QATPlaceBelowRibbon() As String
            Get
                Return ResourceManager.GetString("TEXT_RibbonControl_QATPlaceBelowRibbon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Text_RibbonControl_QATRemoveItemText() As String
            Get
                Return ResourceManager.GetString("Text_RibbonControl_QATRemoveItemText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_RunNetworkUpdate() As String
            Get
                Return ResourceManager.GetString("TEXT_RunNetworkUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEXT_YearDataForUser() As String
            Get
                Return ResourceManager.GetString("TEXT_YearDataForUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTip_FullScreen() As String
            Get
                Return ResourceManager.GetString("ToolTip_FullScreen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTip_Normal() As String
            Get
                Return ResourceManager.GetString("ToolTip_Normal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WORD_AbsenceClass() As String
            Get
                Return ResourceManager.GetString("WORD_AbsenceClass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Access_Refuses() As String
            Get
                Return ResourceManager.GetString("WORD_Access_Refuses", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Active_User() As String
            Get
                Return ResourceManager.GetString("WORD_Active_User", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ActiveUsers() As String
            Get
                Return ResourceManager.GetString("WORD_ActiveUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_All() As String
            Get
                Return ResourceManager.GetString("WORD_All", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_AnnualLeave() As String
            Get
                Return ResourceManager.GetString("WORD_AnnualLeave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_AnnualLeaveHasBeenChanged() As String
            Get
                Return ResourceManager.GetString("WORD_AnnualLeaveHasBeenChanged", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_AppliedWithDeputy() As String
            Get
                Return ResourceManager.GetString("WORD_AppliedWithDeputy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Approval() As String
            Get
                Return ResourceManager.GetString("WORD_Approval", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ApprovalRequired() As String
            Get
                Return ResourceManager.GetString("WORD_ApprovalRequired", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Away() As String
            Get
                Return ResourceManager.GetString("WORD_Away", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_BackgroundColor() As String
            Get
                Return ResourceManager.GetString("WORD_BackgroundColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_BaseData() As String
            Get
                Return ResourceManager.GetString("WORD_BaseData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_BeginEnd() As String
            Get
                Return ResourceManager.GetString("WORD_BeginEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_By() As String
            Get
                Return ResourceManager.GetString("WORD_By", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_CalendarEntry() As String
            Get
                Return ResourceManager.GetString("WORD_CalendarEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ChangeOfAnnualLeaveEntitlement() As String
            Get
                Return ResourceManager.GetString("WORD_ChangeOfAnnualLeaveEntitlement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Clear() As String
            Get
                Return ResourceManager.GetString("WORD_Clear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_CollisionDetection() As String
            Get
                Return ResourceManager.GetString("WORD_CollisionDetection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Comment() As String
            Get
                Return ResourceManager.GetString("WORD_Comment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ConcernedHolidays() As String
            Get
                Return ResourceManager.GetString("WORD_ConcernedHolidays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Consumed() As String
            Get
                Return ResourceManager.GetString("WORD_Consumed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_CreationDate() As String
            Get
                Return ResourceManager.GetString("WORD_CreationDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Critical() As String
            Get
                Return ResourceManager.GetString("WORD_Critical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Current() As String
            Get
                Return ResourceManager.GetString("WORD_Current", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DatabaseConnectionFailed() As String
            Get
                Return ResourceManager.GetString("WORD_DatabaseConnectionFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DayDays() As String
            Get
                Return ResourceManager.GetString("WORD_DayDays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Days() As String
            Get
                Return ResourceManager.GetString("WORD_Days", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DaysOfSickness() As String
            Get
                Return ResourceManager.GetString("WORD_DaysOfSickness", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DBCON() As String
            Get
                Return ResourceManager.GetString("WORD_DBCON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DBCON_NoRights() As String
            Get
                Return ResourceManager.GetString("WORD_DBCON_NoRights", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DBCON_Successful() As String
            Get
                Return ResourceManager.GetString("WORD_DBCON_Successful", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Defined_In() As String
            Get
                Return ResourceManager.GetString("WORD_Defined_In", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Defined_In_Parent_Datelist() As String
            Get
                Return ResourceManager.GetString("WORD_Defined_In_Parent_Datelist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Delete_Overtime_Entry() As String
            Get
                Return ResourceManager.GetString("WORD_Delete_Overtime_Entry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DeleteEntry() As String
            Get
                Return ResourceManager.GetString("WORD_DeleteEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DelSubstitutionQuestion() As String
            Get
                Return ResourceManager.GetString("WORD_DelSubstitutionQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_DeputizedBy() As String
            Get
                Return ResourceManager.GetString("WORD_DeputizedBy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Deputy() As String
            Get
                Return ResourceManager.GetString("WORD_Deputy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Diagram() As String
            Get
                Return ResourceManager.GetString("WORD_Diagram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Disabled() As String
            Get
                Return ResourceManager.GetString("WORD_Disabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Employee() As String
            Get
                Return ResourceManager.GetString("WORD_Employee", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EmployeeDetailedReport() As String
            Get
                Return ResourceManager.GetString("WORD_EmployeeDetailedReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EmployeeLeaveOverView() As String
            Get
                Return ResourceManager.GetString("WORD_EmployeeLeaveOverView", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EmployeeMasterData() As String
            Get
                Return ResourceManager.GetString("WORD_EmployeeMasterData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EmployeeOvertime() As String
            Get
                Return ResourceManager.GetString("WORD_EmployeeOvertime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EmployersList() As String
            Get
                Return ResourceManager.GetString("WORD_EmployersList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Enabled() As String
            Get
                Return ResourceManager.GetString("WORD_Enabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_End() As String
            Get
                Return ResourceManager.GetString("WORD_End", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_English_GB() As String
            Get
                Return ResourceManager.GetString("WORD_English_GB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EnterName() As String
            Get
                Return ResourceManager.GetString("WORD_EnterName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Entitlement() As String
            Get
                Return ResourceManager.GetString("WORD_Entitlement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Entry() As String
            Get
                Return ResourceManager.GetString("WORD_Entry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_EntryOverView() As String
            Get
                Return ResourceManager.GetString("WORD_EntryOverView", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Error() As String
            Get
                Return ResourceManager.GetString("WORD_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ExpirationDate() As String
            Get
                Return ResourceManager.GetString("WORD_ExpirationDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ExpirationDatePrevYear() As String
            Get
                Return ResourceManager.GetString("WORD_ExpirationDatePrevYear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Expired() As String
            Get
                Return ResourceManager.GetString("WORD_Expired", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Expired_Estimate() As String
            Get
                Return ResourceManager.GetString("WORD_Expired_Estimate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_First() As String
            Get
                Return ResourceManager.GetString("WORD_First", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Fixed_Date() As String
            Get
                Return ResourceManager.GetString("WORD_Fixed_Date", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ForMSG() As String
            Get
                Return ResourceManager.GetString("WORD_ForMSG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Forward() As String
            Get
                Return ResourceManager.GetString("WORD_Forward", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Fourth() As String
            Get
                Return ResourceManager.GetString("WORD_Fourth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_From() As String
            Get
                Return ResourceManager.GetString("WORD_From", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_FromMSG() As String
            Get
                Return ResourceManager.GetString("WORD_FromMSG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_FullAccessForTA() As String
            Get
                Return ResourceManager.GetString("WORD_FullAccessForTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_German_DE() As String
            Get
                Return ResourceManager.GetString("WORD_German_DE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Holidays() As String
            Get
                Return ResourceManager.GetString("WORD_Holidays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Hours() As String
            Get
                Return ResourceManager.GetString("WORD_Hours", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_IdentificationCode() As String
            Get
                Return ResourceManager.GetString("WORD_IdentificationCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ImputIsTooLong() As String
            Get
                Return ResourceManager.GetString("WORD_ImputIsTooLong", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Last() As String
            Get
                Return ResourceManager.GetString("WORD_Last", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_LastChanged() As String
            Get
                Return ResourceManager.GetString("WORD_LastChanged", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_LeaveData() As String
            Get
                Return ResourceManager.GetString("WORD_LeaveData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_LeaveDeductions() As String
            Get
                Return ResourceManager.GetString("WORD_LeaveDeductions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_LeaveModificarions() As String
            Get
                Return ResourceManager.GetString("WORD_LeaveModificarions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_LeavePrevYear() As String
            Get
                Return ResourceManager.GetString("WORD_LeavePrevYear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Legend() As String
            Get
                Return ResourceManager.GetString("WORD_Legend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ManualLogin() As String
            Get
                Return ResourceManager.GetString("WORD_ManualLogin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ManuallySet() As String
            Get
                Return ResourceManager.GetString("WORD_ManuallySet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ManuallySetByUser() As String
            Get
                Return ResourceManager.GetString("WORD_ManuallySetByUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_MessageResend() As String
            Get
                Return ResourceManager.GetString("WORD_MessageResend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Mont() As String
            Get
                Return ResourceManager.GetString("WORD_Mont", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_MonthOverView() As String
            Get
                Return ResourceManager.GetString("WORD_MonthOverView", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_MSExchangeEntry() As String
            Get
                Return ResourceManager.GetString("WORD_MSExchangeEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_MultipleApproval() As String
            Get
                Return ResourceManager.GetString("WORD_MultipleApproval", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Name() As String
            Get
                Return ResourceManager.GetString("WORD_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Name_Class() As String
            Get
                Return ResourceManager.GetString("WORD_Name_Class", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NewAttribute() As String
            Get
                Return ResourceManager.GetString("WORD_NewAttribute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NewCategory() As String
            Get
                Return ResourceManager.GetString("WORD_NewCategory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NewSkill() As String
            Get
                Return ResourceManager.GetString("WORD_NewSkill", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NewUnit() As String
            Get
                Return ResourceManager.GetString("WORD_NewUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NextApproval() As String
            Get
                Return ResourceManager.GetString("WORD_NextApproval", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_No() As String
            Get
                Return ResourceManager.GetString("WORD_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoEmployeeSelected() As String
            Get
                Return ResourceManager.GetString("WORD_NoEmployeeSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoExpirationDate() As String
            Get
                Return ResourceManager.GetString("WORD_NoExpirationDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoHolidays() As String
            Get
                Return ResourceManager.GetString("WORD_NoHolidays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoOrgUnitSelected() As String
            Get
                Return ResourceManager.GetString("WORD_NoOrgUnitSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoRegionAssigned() As String
            Get
                Return ResourceManager.GetString("WORD_NoRegionAssigned", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoReportSelected() As String
            Get
                Return ResourceManager.GetString("WORD_NoReportSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoSelection() As String
            Get
                Return ResourceManager.GetString("WORD_NoSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoSubstituteAssigned() As String
            Get
                Return ResourceManager.GetString("WORD_NoSubstituteAssigned", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoSubstitutionAssigned() As String
            Get
                Return ResourceManager.GetString("WORD_NoSubstitutionAssigned", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NotifyUserViaEmail() As String
            Get
                Return ResourceManager.GetString("WORD_NotifyUserViaEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NotSet() As String
            Get
                Return ResourceManager.GetString("WORD_NotSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_NoUserSelected() As String
            Get
                Return ResourceManager.GetString("WORD_NoUserSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Number() As String
            Get
                Return ResourceManager.GetString("WORD_Number", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OFF() As String
            Get
                Return ResourceManager.GetString("WORD_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OOF() As String
            Get
                Return ResourceManager.GetString("WORD_OOF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OrgUnit() As String
            Get
                Return ResourceManager.GetString("WORD_OrgUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Overall() As String
            Get
                Return ResourceManager.GetString("WORD_Overall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OverTime() As String
            Get
                Return ResourceManager.GetString("WORD_OverTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OvertimeLeaveOfPrevYears() As String
            Get
                Return ResourceManager.GetString("WORD_OvertimeLeaveOfPrevYears", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OvertimeMade() As String
            Get
                Return ResourceManager.GetString("WORD_OvertimeMade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_OvertimeTaken() As String
            Get
                Return ResourceManager.GetString("WORD_OvertimeTaken", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Passive_User() As String
            Get
                Return ResourceManager.GetString("WORD_Passive_User", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PassiveUsers() As String
            Get
                Return ResourceManager.GetString("WORD_PassiveUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PaymentsAfterExpiry() As String
            Get
                Return ResourceManager.GetString("WORD_PaymentsAfterExpiry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PaymentsBeforeExpiry() As String
            Get
                Return ResourceManager.GetString("WORD_PaymentsBeforeExpiry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Period() As String
            Get
                Return ResourceManager.GetString("WORD_Period", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Personal() As String
            Get
                Return ResourceManager.GetString("WORD_Personal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PersonelNumber() As String
            Get
                Return ResourceManager.GetString("WORD_PersonelNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Please_Admin_Login() As String
            Get
                Return ResourceManager.GetString("WORD_Please_Admin_Login", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PleaseSelectEmployee() As String
            Get
                Return ResourceManager.GetString("WORD_PleaseSelectEmployee", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Present() As String
            Get
                Return ResourceManager.GetString("WORD_Present", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PrintingOn() As String
            Get
                Return ResourceManager.GetString("WORD_PrintingOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_PropertiesOf() As String
            Get
                Return ResourceManager.GetString("WORD_PropertiesOf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Rank_AL() As String
            Get
                Return ResourceManager.GetString("WORD_Rank_AL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Rank_TA() As String
            Get
                Return ResourceManager.GetString("WORD_Rank_TA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ReassigneSubstitution() As String
            Get
                Return ResourceManager.GetString("WORD_ReassigneSubstitution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Region() As String
            Get
                Return ResourceManager.GetString("WORD_Region", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_RemainingLeave() As String
            Get
                Return ResourceManager.GetString("WORD_RemainingLeave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_RemainingLeaveDueDate() As String
            Get
                Return ResourceManager.GetString("WORD_RemainingLeaveDueDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_RemainingLeaveYear() As String
            Get
                Return ResourceManager.GetString("WORD_RemainingLeaveYear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Reply() As String
            Get
                Return ResourceManager.GetString("WORD_Reply", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_RequestedEntries() As String
            Get
                Return ResourceManager.GetString("WORD_RequestedEntries", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_SchedulemodeOnApplication() As String
            Get
                Return ResourceManager.GetString("WORD_SchedulemodeOnApplication", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Second() As String
            Get
                Return ResourceManager.GetString("WORD_Second", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_SelectYear() As String
            Get
                Return ResourceManager.GetString("WORD_SelectYear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Sent() As String
            Get
                Return ResourceManager.GetString("WORD_Sent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Sickness() As String
            Get
                Return ResourceManager.GetString("WORD_Sickness", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_SpecialeLeave() As String
            Get
                Return ResourceManager.GetString("WORD_SpecialeLeave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_SQLConnectionDoesntExist() As String
            Get
                Return ResourceManager.GetString("WORD_SQLConnectionDoesntExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_StandaloneMode() As String
            Get
                Return ResourceManager.GetString("WORD_StandaloneMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Start() As String
            Get
                Return ResourceManager.GetString("WORD_Start", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Status() As String
            Get
                Return ResourceManager.GetString("WORD_Status", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Stop() As String
            Get
                Return ResourceManager.GetString("WORD_Stop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Subject() As String
            Get
                Return ResourceManager.GetString("WORD_Subject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Summary_BirthdayList() As String
            Get
                Return ResourceManager.GetString("WORD_Summary_BirthdayList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Test() As String
            Get
                Return ResourceManager.GetString("WORD_Test", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_TextColor() As String
            Get
                Return ResourceManager.GetString("WORD_TextColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Third() As String
            Get
                Return ResourceManager.GetString("WORD_Third", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_To() As String
            Get
                Return ResourceManager.GetString("WORD_To", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Today() As String
            Get
                Return ResourceManager.GetString("WORD_Today", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Total() As String
            Get
                Return ResourceManager.GetString("WORD_Total", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_TotalOvertime() As String
            Get
                Return ResourceManager.GetString("WORD_TotalOvertime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Unread() As String
            Get
                Return ResourceManager.GetString("WORD_Unread", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_UserDefinedFields() As String
            Get
                Return ResourceManager.GetString("WORD_UserDefinedFields", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_UserHasNoEntry() As String
            Get
                Return ResourceManager.GetString("WORD_UserHasNoEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_UserListEmpty() As String
            Get
                Return ResourceManager.GetString("WORD_UserListEmpty", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_VacationData() As String
            Get
                Return ResourceManager.GetString("WORD_VacationData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_VacationNotes() As String
            Get
                Return ResourceManager.GetString("WORD_VacationNotes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_WarnOnly() As String
            Get
                Return ResourceManager.GetString("WORD_WarnOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_WindowTitle() As String
            Get
                Return ResourceManager.GetString("WORD_WindowTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_WorkDays() As String
            Get
                Return ResourceManager.GetString("WORD_WorkDays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_YearOverView() As String
            Get
                Return ResourceManager.GetString("WORD_YearOverView", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_Yes() As String
            Get
                Return ResourceManager.GetString("WORD_Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WORD_ZE_AccumulatedOvertime() As String
            Get
                Return ResourceManager.GetString("WORD_ZE_AccumulatedOvertime", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
