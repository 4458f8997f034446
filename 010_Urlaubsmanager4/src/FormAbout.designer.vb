<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnOK = New DevComponents.DotNetBar.ButtonX
        Me.grpAbout = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.tlpAbout = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.lblProduktInfo = New DevComponents.DotNetBar.LabelX
        Me.lblProdukt = New DevComponents.DotNetBar.LabelX
        Me.lblCopyright = New DevComponents.DotNetBar.LabelX
        Me.lblCopyrightInfo = New DevComponents.DotNetBar.LabelX
        Me.lblVersion = New DevComponents.DotNetBar.LabelX
        Me.lblVersionInfo = New DevComponents.DotNetBar.LabelX
        Me.lblReleaseDate = New DevComponents.DotNetBar.LabelX
        Me.lblReleaseDateInfo = New DevComponents.DotNetBar.LabelX
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.grpAbout.SuspendLayout()
        Me.tlpAbout.SuspendLayout()
        Me.SuspendLayout()
        '
        'DoubleBufferedTableLayoutPanel1
        '
        Me.DoubleBufferedTableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.btnOK, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.grpAbout, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.FocusCuesEnabled = False
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'grpAbout
        '
        Me.grpAbout.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAbout.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAbout.Controls.Add(Me.tlpAbout)
        resources.ApplyResources(Me.grpAbout, "grpAbout")
        Me.grpAbout.Name = "grpAbout"
        '
        '
        '
        Me.grpAbout.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpAbout.Style.BackColorGradientAngle = 90
        Me.grpAbout.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpAbout.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbout.Style.BorderBottomWidth = 1
        Me.grpAbout.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpAbout.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbout.Style.BorderLeftWidth = 1
        Me.grpAbout.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbout.Style.BorderRightWidth = 1
        Me.grpAbout.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpAbout.Style.BorderTopWidth = 1
        Me.grpAbout.Style.CornerDiameter = 2
        Me.grpAbout.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpAbout.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpAbout.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpAbout.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpAbout.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpAbout
        '
        Me.tlpAbout.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpAbout, "tlpAbout")
        Me.tlpAbout.Controls.Add(Me.lblProduktInfo, 2, 1)
        Me.tlpAbout.Controls.Add(Me.lblProdukt, 1, 1)
        Me.tlpAbout.Controls.Add(Me.lblCopyright, 1, 4)
        Me.tlpAbout.Controls.Add(Me.lblCopyrightInfo, 2, 4)
        Me.tlpAbout.Controls.Add(Me.lblVersion, 1, 2)
        Me.tlpAbout.Controls.Add(Me.lblVersionInfo, 2, 2)
        Me.tlpAbout.Controls.Add(Me.lblReleaseDate, 1, 3)
        Me.tlpAbout.Controls.Add(Me.lblReleaseDateInfo, 2, 3)
        Me.tlpAbout.Name = "tlpAbout"
        '
        'lblProduktInfo
        '
        resources.ApplyResources(Me.lblProduktInfo, "lblProduktInfo")
        '
        '
        '
        Me.lblProduktInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProduktInfo.Name = "lblProduktInfo"
        '
        'lblProdukt
        '
        '
        '
        '
        Me.lblProdukt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblProdukt, "lblProdukt")
        Me.lblProdukt.Name = "lblProdukt"
        '
        'lblCopyright
        '
        '
        '
        '
        Me.lblCopyright.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblCopyright, "lblCopyright")
        Me.lblCopyright.Name = "lblCopyright"
        '
        'lblCopyrightInfo
        '
        resources.ApplyResources(Me.lblCopyrightInfo, "lblCopyrightInfo")
        '
        '
        '
        Me.lblCopyrightInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCopyrightInfo.Name = "lblCopyrightInfo"
        '
        'lblVersion
        '
        '
        '
        '
        Me.lblVersion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Name = "lblVersion"
        '
        'lblVersionInfo
        '
        resources.ApplyResources(Me.lblVersionInfo, "lblVersionInfo")
        '
        '
        '
        Me.lblVersionInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblVersionInfo.Name = "lblVersionInfo"
        '
        'lblReleaseDate
        '
        '
        '
        '
        Me.lblReleaseDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblReleaseDate, "lblReleaseDate")
        Me.lblReleaseDate.Name = "lblReleaseDate"
        '
        'lblReleaseDateInfo
        '
        resources.ApplyResources(Me.lblReleaseDateInfo, "lblReleaseDateInfo")
        '
        '
        '
        Me.lblReleaseDateInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblReleaseDateInfo.Name = "lblReleaseDateInfo"
        '
        'FormAbout
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAbout"
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.grpAbout.ResumeLayout(False)
        Me.tlpAbout.ResumeLayout(False)
        Me.tlpAbout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpAbout As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lblVersion As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblVersionInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblProdukt As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCopyright As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCopyrightInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblProduktInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpAbout As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblReleaseDate As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblReleaseDateInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
End Class
