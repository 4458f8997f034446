Partial Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm
#Region "Windows Form Designer generated code"
    Friend WithEvents btnPrintMonth As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnShowUser As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContUser2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents txtSearchUser As DevComponents.DotNetBar.TextBoxItem
    Friend WithEvents btnSearch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribbMyActions As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContApplicate As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnApplicationFor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMessages As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEntries As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSubstituteAppointments As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrintCalendar As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLocalSettings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents rbarRefresh As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnReload As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDateBars As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribbDatabase As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnLicenses As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribbLogin As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnDatabaseOptions As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biHome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biFullscreen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAuth As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ribbLicenses As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents dtlpOrgUserInfo As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents pnlSideBar As System.Windows.Forms.Panel
    Friend WithEvents pnlTreeLayouter As System.Windows.Forms.Panel
    Friend WithEvents esplSideBar As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents pbPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents menuPhoto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuItemPhoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ribThemeEditor As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents rpThemeEditor As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents rbSliders As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents sldPrimaryHue As DevComponents.DotNetBar.SliderItem
    Friend WithEvents sldPrimarySaturation As DevComponents.DotNetBar.SliderItem
    Friend WithEvents sldPrimaryLuma As DevComponents.DotNetBar.SliderItem
    Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents sldSecondaryHue As DevComponents.DotNetBar.SliderItem
    Friend WithEvents sldSecondarySaturation As DevComponents.DotNetBar.SliderItem
    Friend WithEvents sldSecondaryLuma As DevComponents.DotNetBar.SliderItem
    Friend WithEvents chkLivePreview As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents rbTheme As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblBaseStyle As DevComponents.DotNetBar.LabelItem
    Friend WithEvents cboStyleBase As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents ci_theme_2010Blue As DevComponents.Editors.ComboItem
    Friend WithEvents ci_theme_2010Silver As DevComponents.Editors.ComboItem
#End Region
End Class
