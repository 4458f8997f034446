<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExchangeLoginData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExchangeLoginData))
        Me.grpAuthData = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.lblPrimaryDC = New DevComponents.DotNetBar.LabelX()
        Me.lblDomain = New DevComponents.DotNetBar.LabelX()
        Me.lblPassword = New DevComponents.DotNetBar.LabelX()
        Me.txtPrymaryDC = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDomain = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtUserName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblUserName = New DevComponents.DotNetBar.LabelX()
        Me.chkExtServer = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cboServerVersion = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtServer = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblServerVersion = New DevComponents.DotNetBar.LabelX()
        Me.lblServer = New DevComponents.DotNetBar.LabelX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnTest = New DevComponents.DotNetBar.ButtonX()
        Me.pbTesting = New System.Windows.Forms.ProgressBar()
        Me.bwCalendarsTest = New System.ComponentModel.BackgroundWorker()
        Me.grpAuthData.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAuthData
        '
        Me.grpAuthData.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.grpAuthData.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAuthData.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAuthData.Controls.Add(Me.lblPrimaryDC)
        Me.grpAuthData.Controls.Add(Me.lblDomain)
        Me.grpAuthData.Controls.Add(Me.lblPassword)
        Me.grpAuthData.Controls.Add(Me.txtPrymaryDC)
        Me.grpAuthData.Controls.Add(Me.txtDomain)
        Me.grpAuthData.Controls.Add(Me.txtPassword)
        Me.grpAuthData.Controls.Add(Me.txtUserName)
        Me.grpAuthData.Controls.Add(Me.lblUserName)
        resources.ApplyResources(Me.grpAuthData, "grpAuthData")
        Me.grpAuthData.Name = "grpAuthData"
        '
        '
        '
        Me.grpAuthData.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAuthData.Style.BackColorGradientAngle = 90
        Me.grpAuthData.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAuthData.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.[Solid]
        Me.grpAuthData.Style.BorderBottomWidth = 1
        Me.grpAuthData.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAuthData.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.[Solid]
        Me.grpAuthData.Style.BorderLeftWidth = 1
        Me.grpAuthData.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.[Solid]
        Me.grpAuthData.Style.BorderRightWidth = 1
        Me.grpAuthData.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.[Solid]
        Me.grpAuthData.Style.BorderTopWidth = 1
        Me.grpAuthData.Style.CornerDiameter = 4
        Me.grpAuthData.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpAuthData.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpAuthData.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpAuthData.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblPrimaryDC
        '
        Me.lblPrimaryDC.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblPrimaryDC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPrimaryDC.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.lblPrimaryDC, "lblPrimaryDC")
        Me.lblPrimaryDC.Name = "lblPrimaryDC"
        '
        'lblDomain
        '
        Me.lblDomain.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblDomain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDomain.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.lblDomain, "lblDomain")
        Me.lblDomain.Name = "lblDomain"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPassword.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'txtPrymaryDC
        '
        Me.txtPrymaryDC.Border.Class = "TextBoxBorder"
        Me.txtPrymaryDC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPrymaryDC, "txtPrymaryDC")
        Me.txtPrymaryDC.Name = "txtPrymaryDC"
        '
        'txtDomain
        '
        Me.txtDomain.Border.Class = "TextBoxBorder"
        Me.txtDomain.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtDomain, "txtDomain")
        Me.txtDomain.Name = "txtDomain"
        '
        'txtPassword
        '
        Me.txtPassword.Border.Class = "TextBoxBorder"
        Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'txtUserName
        '
        Me.txtUserName.Border.Class = "TextBoxBorder"
        Me.txtUserName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtUserName, "txtUserName")
        Me.txtUserName.Name = "txtUserName"
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblUserName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUserName.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.lblUserName, "lblUserName")
        Me.lblUserName.Name = "lblUserName"
        '
        'chkExtServer
        '
        Me.chkExtServer.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkExtServer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkExtServer, "chkExtServer")
        Me.chkExtServer.Name = "chkExtServer"
        Me.chkExtServer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'cboServerVersion
        '
        Me.cboServerVersion.DisplayMember = "Text"
        Me.cboServerVersion.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboServerVersion.FormattingEnabled = True
        resources.ApplyResources(Me.cboServerVersion, "cboServerVersion")
        Me.cboServerVersion.Name = "cboServerVersion"
        Me.cboServerVersion.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'txtServer
        '
        Me.txtServer.Border.Class = "TextBoxBorder"
        Me.txtServer.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtServer, "txtServer")
        Me.txtServer.Name = "txtServer"
        '
        'lblServerVersion
        '
        Me.lblServerVersion.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblServerVersion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblServerVersion.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.lblServerVersion, "lblServerVersion")
        Me.lblServerVersion.Name = "lblServerVersion"
        '
        'lblServer
        '
        Me.lblServer.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblServer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblServer.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.lblServer, "lblServer")
        Me.lblServer.Name = "lblServer"
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnTest
        '
        Me.btnTest.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnTest, "btnTest")
        Me.btnTest.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.btnTest.FocusCuesEnabled = False
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pbTesting
        '
        resources.ApplyResources(Me.pbTesting, "pbTesting")
        Me.pbTesting.Name = "pbTesting"
        '
        'bwCalendarsTest
        '
        Me.bwCalendarsTest.WorkerReportsProgress = True
        Me.bwCalendarsTest.WorkerSupportsCancellation = True
        '
        'FormExchangeLoginData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbTesting)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.grpAuthData)
        Me.Controls.Add(Me.chkExtServer)
        Me.Controls.Add(Me.cboServerVersion)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.lblServerVersion)
        Me.Controls.Add(Me.lblServer)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "FormExchangeLoginData"
        Me.grpAuthData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAuthData As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lblPrimaryDC As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDomain As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtPrymaryDC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDomain As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtUserName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblUserName As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkExtServer As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cboServerVersion As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtServer As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblServerVersion As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblServer As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTest As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pbTesting As System.Windows.Forms.ProgressBar
    Friend WithEvents bwCalendarsTest As System.ComponentModel.BackgroundWorker
End Class
