Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Super
Imports DevComponents.Editors
Imports DevComponents.AdvTree

Partial Class FormSetUser
    Inherits DevComponents.DotNetBar.Office2007Form

    Private WithEvents dtiBirthday As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Private WithEvents nExternal As DevComponents.AdvTree.Node
    Private WithEvents Node2 As DevComponents.AdvTree.Node
    Private WithEvents btnWinUser As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnResetWinUser As DevComponents.DotNetBar.ButtonX
    Private WithEvents cboOrganisationalUnit As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents btnExchangeUser As DevComponents.DotNetBar.ButtonX
    Private WithEvents ColUserAuthorisation As DevComponents.AdvTree.ColumnHeader
    Private WithEvents txtDeputy As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents btnSelectDeputy As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnDeputyReset As DevComponents.DotNetBar.ButtonX
    Private WithEvents tvSkillCheck As DevComponents.AdvTree.AdvTree
    Private WithEvents colCategoryName As DevComponents.AdvTree.ColumnHeader
    Private WithEvents colCategoryValue As DevComponents.AdvTree.ColumnHeader
    Private WithEvents nNoCategory As DevComponents.AdvTree.Node
    Private WithEvents cboHolidayList As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents btnAddExclusion As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnRemoveExclusion As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblWebModuleLoginName As DevComponents.DotNetBar.LabelX
    Private WithEvents txtWebModuleLoginName As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents tcpRemainingLeave As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents tiLeaveData As DevComponents.DotNetBar.TabItem
    Private WithEvents btnNew As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnEdit As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnDelete As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnEntryOverview As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnAnnualCalendar As DevComponents.DotNetBar.ButtonX
    Private WithEvents gpYearData As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents txtPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtExchange As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtWindowsUser As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblActivePassive As DevComponents.DotNetBar.LabelX
    Private WithEvents tcpMemo As DevComponents.DotNetBar.TabControlPanel
    Private WithEvents tiMemo As DevComponents.DotNetBar.TabItem
    Private WithEvents pnlMemoBackdrop As DevComponents.DotNetBar.PanelEx
    Private WithEvents pnlInfoBackdrop As DevComponents.DotNetBar.PanelEx
    Private WithEvents btnCopyFromUser As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblPrivateInfo As DevComponents.DotNetBar.LabelX
    Private WithEvents lblPublicInfo As DevComponents.DotNetBar.LabelX
    Private WithEvents txtUrlExample As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents btnRecalculateYear As DevComponents.DotNetBar.ButtonX
    Private WithEvents grpOvertime As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents lblAvaliable As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTaken As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTotal As DevComponents.DotNetBar.LabelX
    Private WithEvents avaliableText As DevComponents.DotNetBar.LabelX
    Private WithEvents takenText As DevComponents.DotNetBar.LabelX
    Private WithEvents totalText As DevComponents.DotNetBar.LabelX
    Private WithEvents btnEditOvertime As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnImportFromAD As DevComponents.DotNetBar.ButtonX
    Private WithEvents gpDefaultValues As DevComponents.DotNetBar.Controls.GroupPanel
    Private WithEvents lblDateOfEntry As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDateOfExpiration As DevComponents.DotNetBar.LabelX
End Class
