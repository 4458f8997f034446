Partial Class PanelGlobalSettings
    Inherits System.Windows.Forms.UserControl

    Private WithEvents grpUserRights As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents sbtnPermissionsInheritance As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnSubstituteInheritUserRights As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnManagerCanEditEmployeeProperties As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnManagerCanEditOrgUnitProperties As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnManagerCanApproveOwnEntries As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnManagerEditOwnProperties As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents lblGSPermissionsInheritance As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGSInheritUserRights As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGSEditEmployeeProperties As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGSEditOrgUnitProperties As DevComponents.DotNetBar.LabelX
    Private WithEvents lblGSApproveOwnEntries As DevComponents.DotNetBar.LabelX
    Private WithEvents lblManagerEditOwnProperties As DevComponents.DotNetBar.LabelX
    Private WithEvents sbtnOverrunReaningLeave As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnPermissionsInheritEmail As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents lblGSOverrunReaningLeave As DevComponents.DotNetBar.LabelX
    Private WithEvents sbtnOvertimeModule As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnRoundAnnualLeave As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents sbtnCalculateLeaveRequests As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents grpLockYear As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents btnGSLockYear As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblGSLockYear As DevComponents.DotNetBar.LabelX
    Private WithEvents cboGSLockYear As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents grpbGSUserFieldsInformations As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents tvGSUserFieldsInformations As DevComponents.AdvTree.AdvTree
    Private WithEvents tvSkillCheck As DevComponents.AdvTree.AdvTree

    Private WithEvents nNoCategory As DevComponents.AdvTree.Node

    Private WithEvents chCaption As DevComponents.AdvTree.ColumnHeader
    Private WithEvents chDatatyp As DevComponents.AdvTree.ColumnHeader
    Private WithEvents chVisibility As DevComponents.AdvTree.ColumnHeader

    Private WithEvents nInternal As DevComponents.AdvTree.Node
    Private WithEvents grpbGSUserFieldsSkillCheck As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents grpbModules As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents lblTACanEditEmployeeProperties As DevComponents.DotNetBar.LabelX
    Private WithEvents sbtnTACannEditEmployeeProperties As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents nCustom As DevComponents.AdvTree.Node
    Private WithEvents btnAddAttribute As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveAttribute As DevComponents.DotNetBar.ButtonX
    Private WithEvents colSkillName As DevComponents.AdvTree.ColumnHeader
    Private WithEvents colActive As DevComponents.AdvTree.ColumnHeader
    Private WithEvents colAvailability As DevComponents.AdvTree.ColumnHeader
    Private WithEvents btnAddSkill As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveSkill As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblMaxOvertimeOvercharge As DevComponents.DotNetBar.LabelX
    Private WithEvents grpOrganisationName As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents lblOrgName As DevComponents.DotNetBar.LabelX
    Private WithEvents txtOrgName As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents cboHolidayList As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnExchangeLogin As DevComponents.DotNetBar.ButtonX
    Private WithEvents grpAutoUpdate As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents lblAutoUpdate As DevComponents.DotNetBar.LabelX
    Private WithEvents sbtnAutoUpdate As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents lblDeputyMustApprove As DevComponents.DotNetBar.LabelX
    Private WithEvents sbtnDeputyMustApprove As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents lblSync As DevComponents.DotNetBar.LabelX
    Private WithEvents sbtnSync As DevComponents.DotNetBar.Controls.SwitchButton
    Private WithEvents grpNotifications As DevComponents.DotNetBar.Controls.GroupPanel
End Class
