<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDatebars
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDatebars))
      Me.HighlighterDateBars = New DevComponents.DotNetBar.Validator.Highlighter()
      Me.tlpDatebars = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
      Me.lblUM4 = New DevComponents.DotNetBar.LabelX()
      Me.grpDatebars = New DevComponents.DotNetBar.Controls.GroupPanel()
      Me.tlpDateLists = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
      Me.grpActiv = New DevComponents.DotNetBar.Controls.GroupPanel()
      Me.lstRight = New DevComponents.DotNetBar.Controls.ListViewEx()
      Me.colNameRight = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.btnRight = New DevComponents.DotNetBar.ButtonX()
      Me.btnleft = New DevComponents.DotNetBar.ButtonX()
      Me.flpDateBarButtons = New System.Windows.Forms.FlowLayoutPanel()
      Me.btnNewDateBar = New DevComponents.DotNetBar.ButtonX()
      Me.btnEditDateBar = New DevComponents.DotNetBar.ButtonX()
      Me.btnDeleteDateBar = New DevComponents.DotNetBar.ButtonX()
      Me.btnImportiCal = New DevComponents.DotNetBar.ButtonX()
      Me.btnDownload = New DevComponents.DotNetBar.ButtonX()
      Me.grpAvaliable = New DevComponents.DotNetBar.Controls.GroupPanel()
      Me.lstLeft = New DevComponents.DotNetBar.Controls.ListViewEx()
      Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
      Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel()
      Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
      Me.btnSave = New DevComponents.DotNetBar.ButtonX()
      Me.grpOrgUnit = New DevComponents.DotNetBar.Controls.GroupPanel()
      Me.PanelOrganisationalUnitsDatebars = New Urlaubsmanager4.PanelOrganisationalUnits()
      Me.tlpDatebars.SuspendLayout()
      Me.grpDatebars.SuspendLayout()
      Me.tlpDateLists.SuspendLayout()
      Me.grpActiv.SuspendLayout()
      Me.flpDateBarButtons.SuspendLayout()
      Me.grpAvaliable.SuspendLayout()
      Me.flpUserInformationsButtons.SuspendLayout()
      Me.grpOrgUnit.SuspendLayout()
      Me.SuspendLayout()
      '
      'HighlighterDateBars
      '
      Me.HighlighterDateBars.ContainerControl = Me
      Me.HighlighterDateBars.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
      '
      'tlpDatebars
      '
      Me.tlpDatebars.BackColor = System.Drawing.Color.Transparent
      resources.ApplyResources(Me.tlpDatebars, "tlpDatebars")
      Me.tlpDatebars.Controls.Add(Me.lblUM4, 0, 1)
      Me.tlpDatebars.Controls.Add(Me.grpDatebars, 1, 0)
      Me.tlpDatebars.Controls.Add(Me.flpUserInformationsButtons, 0, 2)
      Me.tlpDatebars.Controls.Add(Me.grpOrgUnit, 0, 0)
      Me.tlpDatebars.Name = "tlpDatebars"
      '
      'lblUM4
      '
      resources.ApplyResources(Me.lblUM4, "lblUM4")
      Me.lblUM4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.lblUM4.Name = "lblUM4"
      '
      'grpDatebars
      '
      Me.grpDatebars.CanvasColor = System.Drawing.SystemColors.Control
      Me.grpDatebars.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.grpDatebars.Controls.Add(Me.tlpDateLists)
      resources.ApplyResources(Me.grpDatebars, "grpDatebars")
      Me.grpDatebars.Name = "grpDatebars"
      Me.grpDatebars.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
      Me.grpDatebars.Style.BackColorGradientAngle = 90
      Me.grpDatebars.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
      Me.grpDatebars.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpDatebars.Style.BorderBottomWidth = 1
      Me.grpDatebars.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
      Me.grpDatebars.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpDatebars.Style.BorderLeftWidth = 1
      Me.grpDatebars.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpDatebars.Style.BorderRightWidth = 1
      Me.grpDatebars.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpDatebars.Style.BorderTopWidth = 1
      Me.grpDatebars.Style.CornerDiameter = 2
      Me.grpDatebars.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
      Me.grpDatebars.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
      Me.grpDatebars.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
      Me.grpDatebars.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
      Me.grpDatebars.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpDatebars.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
      '
      'tlpDateLists
      '
      Me.tlpDateLists.BackColor = System.Drawing.Color.Transparent
      resources.ApplyResources(Me.tlpDateLists, "tlpDateLists")
      Me.tlpDateLists.Controls.Add(Me.grpActiv, 2, 0)
      Me.tlpDateLists.Controls.Add(Me.btnRight, 1, 0)
      Me.tlpDateLists.Controls.Add(Me.btnleft, 1, 1)
      Me.tlpDateLists.Controls.Add(Me.flpDateBarButtons, 0, 2)
      Me.tlpDateLists.Controls.Add(Me.grpAvaliable, 0, 0)
      Me.tlpDateLists.Name = "tlpDateLists"
      '
      'grpActiv
      '
      Me.grpActiv.CanvasColor = System.Drawing.SystemColors.Control
      Me.grpActiv.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.grpActiv.Controls.Add(Me.lstRight)
      resources.ApplyResources(Me.grpActiv, "grpActiv")
      Me.grpActiv.Name = "grpActiv"
      Me.tlpDateLists.SetRowSpan(Me.grpActiv, 2)
      Me.grpActiv.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
      Me.grpActiv.Style.BackColorGradientAngle = 90
      Me.grpActiv.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
      Me.grpActiv.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpActiv.Style.BorderBottomWidth = 1
      Me.grpActiv.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
      Me.grpActiv.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpActiv.Style.BorderLeftWidth = 1
      Me.grpActiv.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpActiv.Style.BorderRightWidth = 1
      Me.grpActiv.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpActiv.Style.BorderTopWidth = 1
      Me.grpActiv.Style.CornerDiameter = 4
      Me.grpActiv.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpActiv.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
      Me.grpActiv.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpActiv.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
      '
      'lstRight
      '
      '
      '
      '
      Me.lstRight.Border.Class = "ListViewBorder"
      Me.lstRight.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.lstRight.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNameRight})
      resources.ApplyResources(Me.lstRight, "lstRight")
      Me.lstRight.FullRowSelect = True
      Me.lstRight.Name = "lstRight"
      Me.lstRight.UseCompatibleStateImageBehavior = False
      Me.lstRight.View = System.Windows.Forms.View.Details
      '
      'colNameRight
      '
      resources.ApplyResources(Me.colNameRight, "colNameRight")
      '
      'btnRight
      '
      Me.btnRight.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnRight.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnRight, "btnRight")
      Me.btnRight.FocusCuesEnabled = False
      Me.btnRight.Name = "btnRight"
      Me.btnRight.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'btnleft
      '
      Me.btnleft.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnleft.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnleft, "btnleft")
      Me.btnleft.FocusCuesEnabled = False
      Me.btnleft.Name = "btnleft"
      Me.btnleft.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'flpDateBarButtons
      '
      Me.tlpDateLists.SetColumnSpan(Me.flpDateBarButtons, 3)
      Me.flpDateBarButtons.Controls.Add(Me.btnNewDateBar)
      Me.flpDateBarButtons.Controls.Add(Me.btnEditDateBar)
      Me.flpDateBarButtons.Controls.Add(Me.btnDeleteDateBar)
      Me.flpDateBarButtons.Controls.Add(Me.btnImportiCal)
      Me.flpDateBarButtons.Controls.Add(Me.btnDownload)
      resources.ApplyResources(Me.flpDateBarButtons, "flpDateBarButtons")
      Me.flpDateBarButtons.Name = "flpDateBarButtons"
      '
      'btnNewDateBar
      '
      Me.btnNewDateBar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnNewDateBar.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnNewDateBar, "btnNewDateBar")
      Me.btnNewDateBar.Name = "btnNewDateBar"
      Me.btnNewDateBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'btnEditDateBar
      '
      Me.btnEditDateBar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnEditDateBar.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnEditDateBar, "btnEditDateBar")
      Me.btnEditDateBar.Name = "btnEditDateBar"
      Me.btnEditDateBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'btnDeleteDateBar
      '
      Me.btnDeleteDateBar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnDeleteDateBar.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnDeleteDateBar, "btnDeleteDateBar")
      Me.btnDeleteDateBar.Name = "btnDeleteDateBar"
      Me.btnDeleteDateBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'btnImportiCal
      '
      Me.btnImportiCal.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnImportiCal.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnImportiCal, "btnImportiCal")
      Me.btnImportiCal.Name = "btnImportiCal"
      Me.btnImportiCal.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'btnDownload
      '
      Me.btnDownload.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnDownload.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      resources.ApplyResources(Me.btnDownload, "btnDownload")
      Me.btnDownload.Name = "btnDownload"
      Me.btnDownload.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'grpAvaliable
      '
      Me.grpAvaliable.CanvasColor = System.Drawing.SystemColors.Control
      Me.grpAvaliable.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.grpAvaliable.Controls.Add(Me.lstLeft)
      resources.ApplyResources(Me.grpAvaliable, "grpAvaliable")
      Me.grpAvaliable.Name = "grpAvaliable"
      Me.tlpDateLists.SetRowSpan(Me.grpAvaliable, 2)
      Me.grpAvaliable.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
      Me.grpAvaliable.Style.BackColorGradientAngle = 90
      Me.grpAvaliable.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
      Me.grpAvaliable.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpAvaliable.Style.BorderBottomWidth = 1
      Me.grpAvaliable.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
      Me.grpAvaliable.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpAvaliable.Style.BorderLeftWidth = 1
      Me.grpAvaliable.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpAvaliable.Style.BorderRightWidth = 1
      Me.grpAvaliable.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpAvaliable.Style.BorderTopWidth = 1
      Me.grpAvaliable.Style.CornerDiameter = 4
      Me.grpAvaliable.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpAvaliable.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
      Me.grpAvaliable.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpAvaliable.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
      '
      'lstLeft
      '
      '
      '
      '
      Me.lstLeft.Border.Class = "ListViewBorder"
      Me.lstLeft.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.lstLeft.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName})
      resources.ApplyResources(Me.lstLeft, "lstLeft")
      Me.lstLeft.FullRowSelect = True
      Me.lstLeft.Name = "lstLeft"
      Me.lstLeft.UseCompatibleStateImageBehavior = False
      Me.lstLeft.View = System.Windows.Forms.View.Details
      '
      'colName
      '
      resources.ApplyResources(Me.colName, "colName")
      '
      'flpUserInformationsButtons
      '
      resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
      Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
      Me.flpUserInformationsButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.tlpDatebars.SetColumnSpan(Me.flpUserInformationsButtons, 2)
      Me.flpUserInformationsButtons.Controls.Add(Me.btnCancel)
      Me.flpUserInformationsButtons.Controls.Add(Me.btnSave)
      Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
      '
      'btnCancel
      '
      Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      Me.btnCancel.FocusCuesEnabled = False
      Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
      resources.ApplyResources(Me.btnCancel, "btnCancel")
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'btnSave
      '
      Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
      Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
      Me.btnSave.FocusCuesEnabled = False
      Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
      resources.ApplyResources(Me.btnSave, "btnSave")
      Me.btnSave.Name = "btnSave"
      Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
      '
      'grpOrgUnit
      '
      resources.ApplyResources(Me.grpOrgUnit, "grpOrgUnit")
      Me.grpOrgUnit.CanvasColor = System.Drawing.SystemColors.Control
      Me.grpOrgUnit.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.grpOrgUnit.Controls.Add(Me.PanelOrganisationalUnitsDatebars)
      Me.grpOrgUnit.Name = "grpOrgUnit"
      Me.grpOrgUnit.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
      Me.grpOrgUnit.Style.BackColorGradientAngle = 90
      Me.grpOrgUnit.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
      Me.grpOrgUnit.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpOrgUnit.Style.BorderBottomWidth = 1
      Me.grpOrgUnit.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
      Me.grpOrgUnit.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpOrgUnit.Style.BorderLeftWidth = 1
      Me.grpOrgUnit.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpOrgUnit.Style.BorderRightWidth = 1
      Me.grpOrgUnit.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
      Me.grpOrgUnit.Style.BorderTopWidth = 1
      Me.grpOrgUnit.Style.CornerDiameter = 4
      Me.grpOrgUnit.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpOrgUnit.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
      Me.grpOrgUnit.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
      Me.grpOrgUnit.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.grpOrgUnit.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
      '
      'PanelOrganisationalUnitsDatebars
      '
      Me.PanelOrganisationalUnitsDatebars.AllowDrop = True
      resources.ApplyResources(Me.PanelOrganisationalUnitsDatebars, "PanelOrganisationalUnitsDatebars")
      Me.PanelOrganisationalUnitsDatebars.BackColor = System.Drawing.Color.Transparent
      Me.PanelOrganisationalUnitsDatebars.CanAdministrate = False
      Me.PanelOrganisationalUnitsDatebars.Checkboxes = False
      Me.PanelOrganisationalUnitsDatebars.Name = "PanelOrganisationalUnitsDatebars"
      Me.PanelOrganisationalUnitsDatebars.OrgUnits = CType(resources.GetObject("PanelOrganisationalUnitsDatebars.OrgUnits"), EvroLor.UserManagement.OrganisationalUnitList)
      Me.PanelOrganisationalUnitsDatebars.ReadOnlyTree = False
      Me.PanelOrganisationalUnitsDatebars.SelectedUnit = CType(resources.GetObject("PanelOrganisationalUnitsDatebars.SelectedUnit"), EvroLor.UserManagement.OrganisationalUnit)
      '
      'FormDatebars
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.tlpDatebars)
      Me.DoubleBuffered = True
      Me.EnableGlass = False
      Me.Name = "FormDatebars"
      Me.tlpDatebars.ResumeLayout(False)
      Me.tlpDatebars.PerformLayout()
      Me.grpDatebars.ResumeLayout(False)
      Me.tlpDateLists.ResumeLayout(False)
      Me.grpActiv.ResumeLayout(False)
      Me.flpDateBarButtons.ResumeLayout(False)
      Me.grpAvaliable.ResumeLayout(False)
      Me.flpUserInformationsButtons.ResumeLayout(False)
      Me.grpOrgUnit.ResumeLayout(False)
      Me.grpOrgUnit.PerformLayout()
      Me.ResumeLayout(False)

  End Sub
  Friend WithEvents HighlighterDateBars As DevComponents.DotNetBar.Validator.Highlighter
  Friend WithEvents tlpDatebars As DoubleBufferedTableLayoutPanel
  Friend WithEvents lblUM4 As DevComponents.DotNetBar.LabelX
  Friend WithEvents grpDatebars As DevComponents.DotNetBar.Controls.GroupPanel
  Friend WithEvents tlpDateLists As DoubleBufferedTableLayoutPanel
  Friend WithEvents btnRight As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnleft As DevComponents.DotNetBar.ButtonX
  Friend WithEvents flpDateBarButtons As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents btnNewDateBar As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnEditDateBar As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnDeleteDateBar As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnImportiCal As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnDownload As DevComponents.DotNetBar.ButtonX
  Friend WithEvents grpAvaliable As DevComponents.DotNetBar.Controls.GroupPanel
  Friend WithEvents lstLeft As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colName As System.Windows.Forms.ColumnHeader
  Friend WithEvents flpUserInformationsButtons As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
  Friend WithEvents grpOrgUnit As DevComponents.DotNetBar.Controls.GroupPanel
  Friend WithEvents PanelOrganisationalUnitsDatebars As PanelOrganisationalUnits
  Friend WithEvents grpActiv As DevComponents.DotNetBar.Controls.GroupPanel
  Friend WithEvents lstRight As DevComponents.DotNetBar.Controls.ListViewEx
  Friend WithEvents colNameRight As System.Windows.Forms.ColumnHeader
End Class
