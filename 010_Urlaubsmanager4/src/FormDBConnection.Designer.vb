<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDBConnection
	Inherits DevComponents.DotNetBar.Office2007Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDBConnection))
		Me.tcpDataBase = New DevComponents.DotNetBar.TabControl
		Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
		Me.tlpMssql = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.flpMSSQLDefaultButtons = New System.Windows.Forms.FlowLayoutPanel
		Me.btnClose = New DevComponents.DotNetBar.ButtonX
		Me.btnSaveConnection = New DevComponents.DotNetBar.ButtonX
		Me.btnCreateConnFile = New DevComponents.DotNetBar.ButtonX
		Me.btnConnectionTest = New DevComponents.DotNetBar.ButtonX
		Me.lblUM4 = New DevComponents.DotNetBar.LabelX
		Me.grpMSSQL = New DevComponents.DotNetBar.Controls.GroupPanel
		Me.tlpMSSQL1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
		Me.lblCaption = New DevComponents.DotNetBar.LabelX
		Me.lblServer = New DevComponents.DotNetBar.LabelX
		Me.cboMSSQLServer = New DevComponents.DotNetBar.Controls.ComboBoxEx
		Me.chkUseNT = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.grpAuthData = New DevComponents.DotNetBar.Controls.GroupPanel
		Me.pnlAuthData = New DevComponents.DotNetBar.PanelEx
		Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.txtUsername = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.lblPassword = New DevComponents.DotNetBar.LabelX
		Me.lblUsername = New DevComponents.DotNetBar.LabelX
		Me.cboDatabase = New DevComponents.DotNetBar.Controls.ComboBoxEx
		Me.LabelX1 = New DevComponents.DotNetBar.LabelX
		Me.cboFileSelect = New DevComponents.DotNetBar.Controls.ComboBoxEx
		Me.dbPictureBox = New System.Windows.Forms.PictureBox
		Me.LblAchtungWinAnmeldung = New DevComponents.DotNetBar.LabelX
		Me.tiMSSQL = New DevComponents.DotNetBar.TabItem(Me.components)
		Me.HighlighterDBCon = New DevComponents.DotNetBar.Validator.Highlighter
		Me.dbToolTips = New System.Windows.Forms.ToolTip(Me.components)
		CType(Me.tcpDataBase, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tcpDataBase.SuspendLayout()
		Me.TabControlPanel1.SuspendLayout()
		Me.tlpMssql.SuspendLayout()
		Me.flpMSSQLDefaultButtons.SuspendLayout()
		Me.grpMSSQL.SuspendLayout()
		Me.tlpMSSQL1.SuspendLayout()
		Me.grpAuthData.SuspendLayout()
		Me.pnlAuthData.SuspendLayout()
		CType(Me.dbPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tcpDataBase
		'
		Me.tcpDataBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
		Me.tcpDataBase.CanReorderTabs = True
		Me.tcpDataBase.Controls.Add(Me.TabControlPanel1)
		resources.ApplyResources(Me.tcpDataBase, "tcpDataBase")
		Me.tcpDataBase.Name = "tcpDataBase"
		Me.tcpDataBase.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.tcpDataBase.SelectedTabIndex = 0
		Me.tcpDataBase.Style = CType(11, DevComponents.DotNetBar.eTabStripStyle)
		Me.tcpDataBase.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
		Me.tcpDataBase.Tabs.Add(Me.tiMSSQL)
		'
		'TabControlPanel1
		'
		Me.TabControlPanel1.Controls.Add(Me.tlpMssql)
		resources.ApplyResources(Me.TabControlPanel1, "TabControlPanel1")
		Me.TabControlPanel1.Name = "TabControlPanel1"
		Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
		Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
		Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
					Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
		Me.TabControlPanel1.Style.GradientAngle = 90
		Me.TabControlPanel1.TabItem = Me.tiMSSQL
		'
		'tlpMssql
		'
		Me.tlpMssql.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpMssql, "tlpMssql")
		Me.tlpMssql.Controls.Add(Me.flpMSSQLDefaultButtons, 0, 1)
		Me.tlpMssql.Controls.Add(Me.grpMSSQL, 0, 0)
		Me.tlpMssql.Name = "tlpMssql"
		'
		'flpMSSQLDefaultButtons
		'
		resources.ApplyResources(Me.flpMSSQLDefaultButtons, "flpMSSQLDefaultButtons")
		Me.flpMSSQLDefaultButtons.Controls.Add(Me.btnClose)
		Me.flpMSSQLDefaultButtons.Controls.Add(Me.btnSaveConnection)
		Me.flpMSSQLDefaultButtons.Controls.Add(Me.btnCreateConnFile)
		Me.flpMSSQLDefaultButtons.Controls.Add(Me.btnConnectionTest)
		Me.flpMSSQLDefaultButtons.Controls.Add(Me.lblUM4)
		Me.flpMSSQLDefaultButtons.Name = "flpMSSQLDefaultButtons"
		'
		'btnClose
		'
		Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnClose.FocusCuesEnabled = False
		Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnClose, "btnClose")
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnSaveConnection
		'
		Me.btnSaveConnection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnSaveConnection.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnSaveConnection.FocusCuesEnabled = False
		Me.btnSaveConnection.Image = CType(resources.GetObject("btnSaveConnection.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnSaveConnection, "btnSaveConnection")
		Me.btnSaveConnection.Name = "btnSaveConnection"
		Me.btnSaveConnection.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnCreateConnFile
		'
		Me.btnCreateConnFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnCreateConnFile.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnCreateConnFile.FocusCuesEnabled = False
		Me.btnCreateConnFile.Image = CType(resources.GetObject("btnCreateConnFile.Image"), System.Drawing.Image)
		resources.ApplyResources(Me.btnCreateConnFile, "btnCreateConnFile")
		Me.btnCreateConnFile.Name = "btnCreateConnFile"
		Me.btnCreateConnFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'btnConnectionTest
		'
		Me.btnConnectionTest.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnConnectionTest.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnConnectionTest.FocusCuesEnabled = False
		resources.ApplyResources(Me.btnConnectionTest, "btnConnectionTest")
		Me.btnConnectionTest.Name = "btnConnectionTest"
		Me.btnConnectionTest.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblUM4
		'
		resources.ApplyResources(Me.lblUM4, "lblUM4")
		Me.lblUM4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblUM4.Name = "lblUM4"
		'
		'grpMSSQL
		'
		Me.grpMSSQL.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpMSSQL.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpMSSQL.Controls.Add(Me.tlpMSSQL1)
		resources.ApplyResources(Me.grpMSSQL, "grpMSSQL")
		Me.grpMSSQL.Name = "grpMSSQL"
		'
		'
		'
		Me.grpMSSQL.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpMSSQL.Style.BackColorGradientAngle = 90
		Me.grpMSSQL.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpMSSQL.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpMSSQL.Style.BorderBottomWidth = 1
		Me.grpMSSQL.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpMSSQL.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpMSSQL.Style.BorderLeftWidth = 1
		Me.grpMSSQL.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpMSSQL.Style.BorderRightWidth = 1
		Me.grpMSSQL.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpMSSQL.Style.BorderTopWidth = 1
		Me.grpMSSQL.Style.CornerDiameter = 4
		Me.grpMSSQL.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
		Me.grpMSSQL.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
		Me.grpMSSQL.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpMSSQL.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpMSSQL.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpMSSQL.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'tlpMSSQL1
		'
		Me.tlpMSSQL1.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.tlpMSSQL1, "tlpMSSQL1")
		Me.tlpMSSQL1.Controls.Add(Me.lblCaption, 1, 2)
		Me.tlpMSSQL1.Controls.Add(Me.lblServer, 1, 3)
		Me.tlpMSSQL1.Controls.Add(Me.cboMSSQLServer, 1, 4)
		Me.tlpMSSQL1.Controls.Add(Me.chkUseNT, 1, 5)
		Me.tlpMSSQL1.Controls.Add(Me.grpAuthData, 1, 6)
		Me.tlpMSSQL1.Controls.Add(Me.cboDatabase, 1, 7)
		Me.tlpMSSQL1.Controls.Add(Me.LabelX1, 1, 0)
		Me.tlpMSSQL1.Controls.Add(Me.cboFileSelect, 1, 1)
		Me.tlpMSSQL1.Controls.Add(Me.dbPictureBox, 2, 1)
		Me.tlpMSSQL1.Controls.Add(Me.LblAchtungWinAnmeldung, 2, 5)
		Me.tlpMSSQL1.Name = "tlpMSSQL1"
		'
		'lblCaption
		'
		resources.ApplyResources(Me.lblCaption, "lblCaption")
		Me.lblCaption.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblCaption.Name = "lblCaption"
		'
		'lblServer
		'
		Me.lblServer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.lblServer, "lblServer")
		Me.lblServer.Name = "lblServer"
		'
		'cboMSSQLServer
		'
		resources.ApplyResources(Me.cboMSSQLServer, "cboMSSQLServer")
		Me.cboMSSQLServer.DisplayMember = "Text"
		Me.cboMSSQLServer.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboMSSQLServer.FocusCuesEnabled = False
		Me.cboMSSQLServer.FormattingEnabled = True
		Me.cboMSSQLServer.Name = "cboMSSQLServer"
		Me.cboMSSQLServer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkUseNT
		'
		Me.chkUseNT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.chkUseNT, "chkUseNT")
		Me.chkUseNT.Name = "chkUseNT"
		Me.chkUseNT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'grpAuthData
		'
		Me.grpAuthData.CanvasColor = System.Drawing.SystemColors.Control
		Me.grpAuthData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.grpAuthData.Controls.Add(Me.pnlAuthData)
		resources.ApplyResources(Me.grpAuthData, "grpAuthData")
		Me.grpAuthData.Name = "grpAuthData"
		'
		'
		'
		Me.grpAuthData.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.grpAuthData.Style.BackColorGradientAngle = 90
		Me.grpAuthData.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.grpAuthData.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAuthData.Style.BorderBottomWidth = 1
		Me.grpAuthData.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.grpAuthData.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAuthData.Style.BorderLeftWidth = 1
		Me.grpAuthData.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAuthData.Style.BorderRightWidth = 1
		Me.grpAuthData.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.grpAuthData.Style.BorderTopWidth = 1
		Me.grpAuthData.Style.CornerDiameter = 4
		Me.grpAuthData.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.grpAuthData.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
		Me.grpAuthData.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.grpAuthData.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
		'
		'
		'
		Me.grpAuthData.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.grpAuthData.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'pnlAuthData
		'
		Me.pnlAuthData.CanvasColor = System.Drawing.SystemColors.Control
		Me.pnlAuthData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.pnlAuthData.Controls.Add(Me.txtPassword)
		Me.pnlAuthData.Controls.Add(Me.txtUsername)
		Me.pnlAuthData.Controls.Add(Me.lblPassword)
		Me.pnlAuthData.Controls.Add(Me.lblUsername)
		resources.ApplyResources(Me.pnlAuthData, "pnlAuthData")
		Me.pnlAuthData.Name = "pnlAuthData"
		Me.pnlAuthData.Style.Alignment = System.Drawing.StringAlignment.Center
		Me.pnlAuthData.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
		Me.pnlAuthData.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
		Me.pnlAuthData.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
		Me.pnlAuthData.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.pnlAuthData.Style.GradientAngle = 90
		'
		'txtPassword
		'
		resources.ApplyResources(Me.txtPassword, "txtPassword")
		'
		'
		'
		Me.txtPassword.Border.Class = "TextBoxBorder"
		Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.UseSystemPasswordChar = True
		'
		'txtUsername
		'
		resources.ApplyResources(Me.txtUsername, "txtUsername")
		'
		'
		'
		Me.txtUsername.Border.Class = "TextBoxBorder"
		Me.txtUsername.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.txtUsername.Name = "txtUsername"
		'
		'lblPassword
		'
		Me.lblPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.lblPassword, "lblPassword")
		Me.lblPassword.Name = "lblPassword"
		'
		'lblUsername
		'
		Me.lblUsername.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.lblUsername, "lblUsername")
		Me.lblUsername.Name = "lblUsername"
		'
		'cboDatabase
		'
		resources.ApplyResources(Me.cboDatabase, "cboDatabase")
		Me.cboDatabase.DisplayMember = "Text"
		Me.cboDatabase.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDatabase.FocusCuesEnabled = False
		Me.cboDatabase.FormattingEnabled = True
		Me.cboDatabase.Name = "cboDatabase"
		Me.cboDatabase.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'LabelX1
		'
		resources.ApplyResources(Me.LabelX1, "LabelX1")
		Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.LabelX1.Name = "LabelX1"
		'
		'cboFileSelect
		'
		resources.ApplyResources(Me.cboFileSelect, "cboFileSelect")
		Me.cboFileSelect.DisplayMember = "Name"
		Me.cboFileSelect.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboFileSelect.FocusCuesEnabled = False
		Me.cboFileSelect.FormattingEnabled = True
		Me.cboFileSelect.Name = "cboFileSelect"
		Me.cboFileSelect.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.cboFileSelect.ValueMember = "ConnectionString"
		'
		'dbPictureBox
		'
		resources.ApplyResources(Me.dbPictureBox, "dbPictureBox")
		Me.dbPictureBox.Name = "dbPictureBox"
		Me.dbPictureBox.TabStop = False
		Me.dbToolTips.SetToolTip(Me.dbPictureBox, resources.GetString("dbPictureBox.ToolTip"))
		'
		'LblAchtungWinAnmeldung
		'
		Me.LblAchtungWinAnmeldung.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.LblAchtungWinAnmeldung.ForeColor = System.Drawing.Color.Red
		resources.ApplyResources(Me.LblAchtungWinAnmeldung, "LblAchtungWinAnmeldung")
		Me.LblAchtungWinAnmeldung.Name = "LblAchtungWinAnmeldung"
		Me.tlpMSSQL1.SetRowSpan(Me.LblAchtungWinAnmeldung, 2)
		Me.LblAchtungWinAnmeldung.TextLineAlignment = System.Drawing.StringAlignment.Near
		Me.LblAchtungWinAnmeldung.WordWrap = True
		'
		'tiMSSQL
		'
		Me.tiMSSQL.AttachedControl = Me.TabControlPanel1
		Me.tiMSSQL.Name = "tiMSSQL"
		resources.ApplyResources(Me.tiMSSQL, "tiMSSQL")
		'
		'HighlighterDBCon
		'
		Me.HighlighterDBCon.ContainerControl = Me
		Me.HighlighterDBCon.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
		'
		'FormDBConnection
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.tcpDataBase)
		Me.DoubleBuffered = True
		Me.Name = "FormDBConnection"
		CType(Me.tcpDataBase, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tcpDataBase.ResumeLayout(False)
		Me.TabControlPanel1.ResumeLayout(False)
		Me.tlpMssql.ResumeLayout(False)
		Me.tlpMssql.PerformLayout()
		Me.flpMSSQLDefaultButtons.ResumeLayout(False)
		Me.flpMSSQLDefaultButtons.PerformLayout()
		Me.grpMSSQL.ResumeLayout(False)
		Me.tlpMSSQL1.ResumeLayout(False)
		Me.grpAuthData.ResumeLayout(False)
		Me.pnlAuthData.ResumeLayout(False)
		CType(Me.dbPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents tcpDataBase As DevComponents.DotNetBar.TabControl
	Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
	Friend WithEvents tiMSSQL As DevComponents.DotNetBar.TabItem
	Friend WithEvents tlpMssql As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
	Friend WithEvents grpMSSQL As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents tlpMSSQL1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
	Friend WithEvents flpMSSQLDefaultButtons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnSaveConnection As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnConnectionTest As DevComponents.DotNetBar.ButtonX
	Friend WithEvents lblCaption As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblServer As DevComponents.DotNetBar.LabelX
	Friend WithEvents cboMSSQLServer As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents chkUseNT As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents grpAuthData As DevComponents.DotNetBar.Controls.GroupPanel
	Friend WithEvents pnlAuthData As DevComponents.DotNetBar.PanelEx
	Friend WithEvents txtPassword As DevComponents.DotNetBar.Controls.TextBoxX
	Friend WithEvents txtUsername As DevComponents.DotNetBar.Controls.TextBoxX
	Friend WithEvents lblPassword As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblUsername As DevComponents.DotNetBar.LabelX
	Friend WithEvents cboDatabase As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents HighlighterDBCon As DevComponents.DotNetBar.Validator.Highlighter
	Friend WithEvents lblUM4 As DevComponents.DotNetBar.LabelX
	Friend WithEvents btnCreateConnFile As DevComponents.DotNetBar.ButtonX
	Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
	Friend WithEvents cboFileSelect As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents dbPictureBox As System.Windows.Forms.PictureBox
	Friend WithEvents dbToolTips As System.Windows.Forms.ToolTip
	Friend WithEvents LblAchtungWinAnmeldung As DevComponents.DotNetBar.LabelX
End Class
