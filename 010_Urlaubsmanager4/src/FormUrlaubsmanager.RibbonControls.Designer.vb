Partial Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ribControlMain As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents RibbonPanelHelp As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents ribbPanelAdministration As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbPanelOptions As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents btnFile As DevComponents.DotNetBar.Office2007StartButton
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnSwitchUser As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnExit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribView As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents ribAdminstration As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents ribHelp As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents ribbAdminSections As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnAbsences As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnUserManagement As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnProjects As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOvertime As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnGSHolidays As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents qciUrlaubsmanager As DevComponents.DotNetBar.QatCustomizeItem
    Friend WithEvents ribbSupport As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnEmailToSupport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMailToSupport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHomepage As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribbInfo As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnAbout As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDatabaseInfo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribbUpdate As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnUpdate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pnlOrganisation As System.Windows.Forms.Panel
    Friend WithEvents esplOrganisation As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents pnlCurrentEntries As System.Windows.Forms.Panel
    Friend WithEvents esplCurrentEntries As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents sttFormUrlaubsmanager As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents tlpCalendarControl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlEmployeeInformation As Urlaubsmanager4.PanelEmployeeInformation
    Friend WithEvents ribbSettings As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnGlobal As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX
    Friend WithEvents flpPopUpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnChangePassword As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnReports As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContPrintCalendar As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnPrintYear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
End Class
