<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDatabaseInfo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDatabaseInfo))
        Me.tlpDatabase = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.grpDatabaseInfo = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpDatabaseInfo = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblDatabaseMode = New DevComponents.DotNetBar.LabelX()
        Me.lblDataBaseModeInfo = New DevComponents.DotNetBar.LabelX()
        Me.lblServer = New DevComponents.DotNetBar.LabelX()
        Me.lblServerInfo = New DevComponents.DotNetBar.LabelX()
        Me.lblDatabase = New DevComponents.DotNetBar.LabelX()
        Me.lblDatabaseInfo = New DevComponents.DotNetBar.LabelX()
        Me.lblConfig = New DevComponents.DotNetBar.LabelX()
        Me.lblConfigFileInfo = New DevComponents.DotNetBar.LabelX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.tlpDatabase.SuspendLayout()
        Me.grpDatabaseInfo.SuspendLayout()
        Me.tlpDatabaseInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpDatabase
        '
        resources.ApplyResources(Me.tlpDatabase, "tlpDatabase")
        Me.tlpDatabase.BackColor = System.Drawing.Color.Transparent
        Me.tlpDatabase.Controls.Add(Me.grpDatabaseInfo, 0, 0)
        Me.tlpDatabase.Controls.Add(Me.btnOK, 0, 1)
        Me.tlpDatabase.Name = "tlpDatabase"
        '
        'grpDatabaseInfo
        '
        resources.ApplyResources(Me.grpDatabaseInfo, "grpDatabaseInfo")
        Me.grpDatabaseInfo.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpDatabaseInfo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpDatabaseInfo.Controls.Add(Me.tlpDatabaseInfo)
        Me.grpDatabaseInfo.Name = "grpDatabaseInfo"
        '
        '
        '
        Me.grpDatabaseInfo.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpDatabaseInfo.Style.BackColorGradientAngle = 90
        Me.grpDatabaseInfo.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpDatabaseInfo.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDatabaseInfo.Style.BorderBottomWidth = 1
        Me.grpDatabaseInfo.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpDatabaseInfo.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDatabaseInfo.Style.BorderLeftWidth = 1
        Me.grpDatabaseInfo.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDatabaseInfo.Style.BorderRightWidth = 1
        Me.grpDatabaseInfo.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDatabaseInfo.Style.BorderTopWidth = 1
        Me.grpDatabaseInfo.Style.CornerDiameter = 4
        Me.grpDatabaseInfo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpDatabaseInfo.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpDatabaseInfo.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpDatabaseInfo.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpDatabaseInfo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpDatabaseInfo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpDatabaseInfo
        '
        resources.ApplyResources(Me.tlpDatabaseInfo, "tlpDatabaseInfo")
        Me.tlpDatabaseInfo.BackColor = System.Drawing.Color.Transparent
        Me.tlpDatabaseInfo.Controls.Add(Me.lblDatabaseMode, 1, 0)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblDataBaseModeInfo, 2, 0)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblServer, 1, 1)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblServerInfo, 2, 1)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblDatabase, 1, 2)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblDatabaseInfo, 2, 2)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblConfig, 1, 3)
        Me.tlpDatabaseInfo.Controls.Add(Me.lblConfigFileInfo, 2, 3)
        Me.tlpDatabaseInfo.Name = "tlpDatabaseInfo"
        '
        'lblDatabaseMode
        '
        resources.ApplyResources(Me.lblDatabaseMode, "lblDatabaseMode")
        '
        '
        '
        Me.lblDatabaseMode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDatabaseMode.Name = "lblDatabaseMode"
        '
        'lblDataBaseModeInfo
        '
        resources.ApplyResources(Me.lblDataBaseModeInfo, "lblDataBaseModeInfo")
        '
        '
        '
        Me.lblDataBaseModeInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDataBaseModeInfo.Name = "lblDataBaseModeInfo"
        '
        'lblServer
        '
        resources.ApplyResources(Me.lblServer, "lblServer")
        '
        '
        '
        Me.lblServer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblServer.Name = "lblServer"
        '
        'lblServerInfo
        '
        resources.ApplyResources(Me.lblServerInfo, "lblServerInfo")
        '
        '
        '
        Me.lblServerInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblServerInfo.Name = "lblServerInfo"
        '
        'lblDatabase
        '
        resources.ApplyResources(Me.lblDatabase, "lblDatabase")
        '
        '
        '
        Me.lblDatabase.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDatabase.Name = "lblDatabase"
        '
        'lblDatabaseInfo
        '
        resources.ApplyResources(Me.lblDatabaseInfo, "lblDatabaseInfo")
        '
        '
        '
        Me.lblDatabaseInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDatabaseInfo.Name = "lblDatabaseInfo"
        '
        'lblConfig
        '
        resources.ApplyResources(Me.lblConfig, "lblConfig")
        '
        '
        '
        Me.lblConfig.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblConfig.Name = "lblConfig"
        '
        'lblConfigFileInfo
        '
        resources.ApplyResources(Me.lblConfigFileInfo, "lblConfigFileInfo")
        '
        '
        '
        Me.lblConfigFileInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblConfigFileInfo.Name = "lblConfigFileInfo"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnOK.FocusCuesEnabled = False
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormDatabaseInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpDatabase)
        Me.DoubleBuffered = True
        Me.Name = "FormDatabaseInfo"
        Me.tlpDatabase.ResumeLayout(False)
        Me.grpDatabaseInfo.ResumeLayout(False)
        Me.tlpDatabaseInfo.ResumeLayout(False)
        Me.tlpDatabaseInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpDatabase As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents grpDatabaseInfo As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpDatabaseInfo As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lblDatabaseMode As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDataBaseModeInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblServer As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblServerInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDatabase As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDatabaseInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblConfig As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblConfigFileInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
End Class
