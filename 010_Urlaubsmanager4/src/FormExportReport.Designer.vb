<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExportReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExportReport))
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.btnExport = New DevComponents.DotNetBar.ButtonX()
        Me.grpAbout = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.cbOutputFormat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.btnSelectFolder = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.tbOutputFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.grpAbout.SuspendLayout()
        Me.SuspendLayout()
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.btnExport, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.grpAbout, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExport.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExport.FocusCuesEnabled = False
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'grpAbout
        '
        resources.ApplyResources(Me.grpAbout, "grpAbout")
        Me.grpAbout.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpAbout.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpAbout.Controls.Add(Me.cbOutputFormat)
        Me.grpAbout.Controls.Add(Me.btnSelectFolder)
        Me.grpAbout.Controls.Add(Me.LabelX3)
        Me.grpAbout.Controls.Add(Me.tbOutputFolder)
        Me.grpAbout.Controls.Add(Me.LabelX1)
        Me.grpAbout.Name = "grpAbout"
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
        Me.grpAbout.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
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
        'cbOutputFormat
        '
        resources.ApplyResources(Me.cbOutputFormat, "cbOutputFormat")
        Me.cbOutputFormat.DisplayMember = "Text"
        Me.cbOutputFormat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbOutputFormat.FormattingEnabled = True
        Me.cbOutputFormat.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cbOutputFormat.Name = "cbOutputFormat"
        Me.cbOutputFormat.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'btnSelectFolder
        '
        resources.ApplyResources(Me.btnSelectFolder, "btnSelectFolder")
        Me.btnSelectFolder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelectFolder.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelectFolder.FocusCuesEnabled = False
        Me.btnSelectFolder.Name = "btnSelectFolder"
        Me.btnSelectFolder.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'LabelX3
        '
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Name = "LabelX3"
        '
        'tbOutputFolder
        '
        resources.ApplyResources(Me.tbOutputFolder, "tbOutputFolder")
        '
        '
        '
        Me.tbOutputFolder.Border.Class = "TextBoxBorder"
        Me.tbOutputFolder.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbOutputFolder.ButtonCustom.DisplayPosition = CInt(resources.GetObject("tbOutputFolder.ButtonCustom.DisplayPosition"))
        Me.tbOutputFolder.ButtonCustom.Image = CType(resources.GetObject("tbOutputFolder.ButtonCustom.Image"), System.Drawing.Image)
        Me.tbOutputFolder.ButtonCustom.Text = resources.GetString("tbOutputFolder.ButtonCustom.Text")
        Me.tbOutputFolder.ButtonCustom2.DisplayPosition = CInt(resources.GetObject("tbOutputFolder.ButtonCustom2.DisplayPosition"))
        Me.tbOutputFolder.ButtonCustom2.Image = CType(resources.GetObject("tbOutputFolder.ButtonCustom2.Image"), System.Drawing.Image)
        Me.tbOutputFolder.ButtonCustom2.Text = resources.GetString("tbOutputFolder.ButtonCustom2.Text")
        Me.tbOutputFolder.Name = "tbOutputFolder"
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        '
        'FormExportReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormExportReport"
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.grpAbout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAbout As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents btnExport As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents cbOutputFormat As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents btnSelectFolder As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tbOutputFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
End Class
