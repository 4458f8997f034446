<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.WizardMain = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.lblUserPaper = New System.Windows.Forms.LinkLabel()
        Me.lblInstalSQL = New System.Windows.Forms.Label()
        Me.rbtnHasSQL = New System.Windows.Forms.RadioButton()
        Me.rbtnNewSQL = New System.Windows.Forms.RadioButton()
        Me.lblDescription = New DevComponents.DotNetBar.LabelX()
        Me.lblWelcome1 = New DevComponents.DotNetBar.LabelX()
        Me.lblWelcome = New DevComponents.DotNetBar.LabelX()
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Me.lblLaden = New DevComponents.DotNetBar.LabelX()
        Me.lblHinweisConnection = New DevComponents.DotNetBar.LabelX()
        Me.lblAnlPage2 = New DevComponents.DotNetBar.LabelX()
        Me.grpAuthData = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lblPassword = New DevComponents.DotNetBar.LabelX()
        Me.lblUsername = New DevComponents.DotNetBar.LabelX()
        Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtUserName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkUseNT = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cboMSSQLServer = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMicrosoftSqlServer = New DevComponents.DotNetBar.LabelX()
        Me.lblLoginInformation = New DevComponents.DotNetBar.LabelX()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.ChkDemoData = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblHinweis = New DevComponents.DotNetBar.LabelX()
        Me.lstDatabases = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtDatabaseName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblDatabase1 = New DevComponents.DotNetBar.LabelX()
        Me.lblNewDatabase = New DevComponents.DotNetBar.LabelX()
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage()
        Me.btnCreateConnection = New DevComponents.DotNetBar.ButtonX()
        Me.lblFinisch = New DevComponents.DotNetBar.LabelX()
        Me.lblGratulation = New DevComponents.DotNetBar.LabelX()
        Me.HighlighterDBcon = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.WizardMain.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.grpAuthData.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardMain
        '
        resources.ApplyResources(Me.WizardMain, "WizardMain")
        Me.WizardMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.WizardMain.ButtonStyle = DevComponents.DotNetBar.eWizardStyle.Office2007
        Me.WizardMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.WizardMain.FinishButtonTabIndex = 3
        '
        '
        '
        Me.WizardMain.FooterStyle.BackColor = System.Drawing.Color.Transparent
        Me.WizardMain.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.WizardMain.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.WizardMain.HeaderDescriptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WizardMain.HeaderDescriptionIndent = 62
        Me.WizardMain.HeaderDescriptionVisible = False
        Me.WizardMain.HeaderHeight = 90
        Me.WizardMain.HeaderImage = CType(resources.GetObject("WizardMain.HeaderImage"), System.Drawing.Image)
        Me.WizardMain.HeaderImageAlignment = DevComponents.DotNetBar.eWizardTitleImageAlignment.Left
        '
        '
        '
        Me.WizardMain.HeaderStyle.BackColor = System.Drawing.Color.Transparent
        Me.WizardMain.HeaderStyle.BackColorGradientAngle = 90
        Me.WizardMain.HeaderStyle.BackgroundImage = CType(resources.GetObject("WizardMain.HeaderStyle.BackgroundImage"), System.Drawing.Image)
        Me.WizardMain.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.WizardMain.HeaderStyle.BorderBottomColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.WizardMain.HeaderStyle.BorderBottomWidth = 1
        Me.WizardMain.HeaderStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.WizardMain.HeaderStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.WizardMain.HeaderStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.WizardMain.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardMain.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.WizardMain.HeaderTitleIndent = 62
        Me.WizardMain.HelpButtonVisible = False
        Me.WizardMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.WizardMain.Name = "WizardMain"
        Me.WizardMain.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage1.Controls.Add(Me.lblUserPaper)
        Me.WizardPage1.Controls.Add(Me.lblInstalSQL)
        Me.WizardPage1.Controls.Add(Me.rbtnHasSQL)
        Me.WizardPage1.Controls.Add(Me.rbtnNewSQL)
        Me.WizardPage1.Controls.Add(Me.lblDescription)
        Me.WizardPage1.Controls.Add(Me.lblWelcome1)
        Me.WizardPage1.Controls.Add(Me.lblWelcome)
        Me.WizardPage1.Name = "WizardPage1"
        '
        '
        '
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblUserPaper
        '
        resources.ApplyResources(Me.lblUserPaper, "lblUserPaper")
        Me.lblUserPaper.Name = "lblUserPaper"
        Me.lblUserPaper.TabStop = True
        '
        'lblInstalSQL
        '
        resources.ApplyResources(Me.lblInstalSQL, "lblInstalSQL")
        Me.lblInstalSQL.Name = "lblInstalSQL"
        '
        'rbtnHasSQL
        '
        resources.ApplyResources(Me.rbtnHasSQL, "rbtnHasSQL")
        Me.rbtnHasSQL.Name = "rbtnHasSQL"
        Me.rbtnHasSQL.UseVisualStyleBackColor = True
        '
        'rbtnNewSQL
        '
        resources.ApplyResources(Me.rbtnNewSQL, "rbtnNewSQL")
        Me.rbtnNewSQL.Checked = True
        Me.rbtnNewSQL.Name = "rbtnNewSQL"
        Me.rbtnNewSQL.TabStop = True
        Me.rbtnNewSQL.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        '
        '
        '
        Me.lblDescription.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'lblWelcome1
        '
        '
        '
        '
        Me.lblWelcome1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWelcome1, "lblWelcome1")
        Me.lblWelcome1.Name = "lblWelcome1"
        '
        'lblWelcome
        '
        '
        '
        '
        Me.lblWelcome.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblWelcome, "lblWelcome")
        Me.lblWelcome.Name = "lblWelcome"
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage2.Controls.Add(Me.lblLaden)
        Me.WizardPage2.Controls.Add(Me.lblHinweisConnection)
        Me.WizardPage2.Controls.Add(Me.lblAnlPage2)
        Me.WizardPage2.Controls.Add(Me.grpAuthData)
        Me.WizardPage2.Controls.Add(Me.chkUseNT)
        Me.WizardPage2.Controls.Add(Me.cboMSSQLServer)
        Me.WizardPage2.Controls.Add(Me.lblMicrosoftSqlServer)
        Me.WizardPage2.Controls.Add(Me.lblLoginInformation)
        Me.WizardPage2.Name = "WizardPage2"
        '
        '
        '
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblLaden
        '
        '
        '
        '
        Me.lblLaden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblLaden, "lblLaden")
        Me.lblLaden.Name = "lblLaden"
        '
        'lblHinweisConnection
        '
        resources.ApplyResources(Me.lblHinweisConnection, "lblHinweisConnection")
        '
        '
        '
        Me.lblHinweisConnection.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHinweisConnection.Name = "lblHinweisConnection"
        '
        'lblAnlPage2
        '
        '
        '
        '
        Me.lblAnlPage2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblAnlPage2, "lblAnlPage2")
        Me.lblAnlPage2.Name = "lblAnlPage2"
        '
        'grpAuthData
        '
        Me.grpAuthData.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAuthData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAuthData.Controls.Add(Me.lblPassword)
        Me.grpAuthData.Controls.Add(Me.lblUsername)
        Me.grpAuthData.Controls.Add(Me.txtPassword)
        Me.grpAuthData.Controls.Add(Me.txtUserName)
        resources.ApplyResources(Me.grpAuthData, "grpAuthData")
        Me.grpAuthData.Name = "grpAuthData"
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
        Me.grpAuthData.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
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
        'lblPassword
        '
        '
        '
        '
        Me.lblPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'lblUsername
        '
        '
        '
        '
        Me.lblUsername.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblUsername, "lblUsername")
        Me.lblUsername.Name = "lblUsername"
        '
        'txtPassword
        '
        '
        '
        '
        Me.txtPassword.Border.Class = "TextBoxBorder"
        Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtUserName
        '
        '
        '
        '
        Me.txtUserName.Border.Class = "TextBoxBorder"
        Me.txtUserName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtUserName, "txtUserName")
        Me.txtUserName.Name = "txtUserName"
        '
        'chkUseNT
        '
        '
        '
        '
        Me.chkUseNT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUseNT.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkUseNT, "chkUseNT")
        Me.chkUseNT.Name = "chkUseNT"
        Me.chkUseNT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cboMSSQLServer
        '
        Me.cboMSSQLServer.DisplayMember = "Text"
        Me.cboMSSQLServer.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMSSQLServer.FormattingEnabled = True
        resources.ApplyResources(Me.cboMSSQLServer, "cboMSSQLServer")
        Me.cboMSSQLServer.Name = "cboMSSQLServer"
        Me.cboMSSQLServer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblMicrosoftSqlServer
        '
        '
        '
        '
        Me.lblMicrosoftSqlServer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblMicrosoftSqlServer, "lblMicrosoftSqlServer")
        Me.lblMicrosoftSqlServer.Name = "lblMicrosoftSqlServer"
        '
        'lblLoginInformation
        '
        '
        '
        '
        Me.lblLoginInformation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblLoginInformation, "lblLoginInformation")
        Me.lblLoginInformation.Name = "lblLoginInformation"
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage3.Controls.Add(Me.ChkDemoData)
        Me.WizardPage3.Controls.Add(Me.lblHinweis)
        Me.WizardPage3.Controls.Add(Me.lstDatabases)
        Me.WizardPage3.Controls.Add(Me.txtDatabaseName)
        Me.WizardPage3.Controls.Add(Me.lblDatabase1)
        Me.WizardPage3.Controls.Add(Me.lblNewDatabase)
        Me.WizardPage3.Name = "WizardPage3"
        '
        '
        '
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ChkDemoData
        '
        '
        '
        '
        Me.ChkDemoData.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkDemoData.FocusCuesEnabled = False
        resources.ApplyResources(Me.ChkDemoData, "ChkDemoData")
        Me.ChkDemoData.Name = "ChkDemoData"
        Me.ChkDemoData.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblHinweis
        '
        resources.ApplyResources(Me.lblHinweis, "lblHinweis")
        '
        '
        '
        Me.lblHinweis.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHinweis.Name = "lblHinweis"
        '
        'lstDatabases
        '
        '
        '
        '
        Me.lstDatabases.Border.Class = "ListViewBorder"
        Me.lstDatabases.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstDatabases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName})
        Me.lstDatabases.FocusCuesEnabled = False
        resources.ApplyResources(Me.lstDatabases, "lstDatabases")
        Me.lstDatabases.Name = "lstDatabases"
        Me.lstDatabases.UseCompatibleStateImageBehavior = False
        Me.lstDatabases.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'txtDatabaseName
        '
        '
        '
        '
        Me.txtDatabaseName.Border.Class = "TextBoxBorder"
        Me.txtDatabaseName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtDatabaseName, "txtDatabaseName")
        Me.txtDatabaseName.Name = "txtDatabaseName"
        '
        'lblDatabase1
        '
        '
        '
        '
        Me.lblDatabase1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblDatabase1, "lblDatabase1")
        Me.lblDatabase1.Name = "lblDatabase1"
        '
        'lblNewDatabase
        '
        '
        '
        '
        Me.lblNewDatabase.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblNewDatabase, "lblNewDatabase")
        Me.lblNewDatabase.Name = "lblNewDatabase"
        '
        'WizardPage4
        '
        resources.ApplyResources(Me.WizardPage4, "WizardPage4")
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage4.Controls.Add(Me.btnCreateConnection)
        Me.WizardPage4.Controls.Add(Me.lblFinisch)
        Me.WizardPage4.Controls.Add(Me.lblGratulation)
        Me.WizardPage4.Name = "WizardPage4"
        '
        '
        '
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCreateConnection
        '
        Me.btnCreateConnection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCreateConnection.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCreateConnection, "btnCreateConnection")
        Me.btnCreateConnection.Name = "btnCreateConnection"
        Me.btnCreateConnection.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblFinisch
        '
        '
        '
        '
        Me.lblFinisch.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblFinisch, "lblFinisch")
        Me.lblFinisch.Name = "lblFinisch"
        '
        'lblGratulation
        '
        '
        '
        '
        Me.lblGratulation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblGratulation, "lblGratulation")
        Me.lblGratulation.Name = "lblGratulation"
        '
        'HighlighterDBcon
        '
        Me.HighlighterDBcon.ContainerControl = Me
        Me.HighlighterDBcon.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WizardMain)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Name = "FormMain"
        Me.WizardMain.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        Me.grpAuthData.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage3.PerformLayout()
        Me.WizardPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardMain As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents lblWelcome As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblWelcome1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDescription As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLoginInformation As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblMicrosoftSqlServer As DevComponents.DotNetBar.LabelX
    Friend WithEvents cboMSSQLServer As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkUseNT As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents grpAuthData As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents txtPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtUserName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblUsername As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents HighlighterDBcon As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents lblDatabase1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblNewDatabase As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDatabaseName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lstDatabases As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents lblAnlPage2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblGratulation As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblFinisch As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblHinweis As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblHinweisConnection As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLaden As DevComponents.DotNetBar.LabelX
    Friend WithEvents rbtnHasSQL As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnNewSQL As System.Windows.Forms.RadioButton
    Friend WithEvents lblInstalSQL As System.Windows.Forms.Label
    Friend WithEvents lblUserPaper As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCreateConnection As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ChkDemoData As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
