<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUserDefinedField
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUserDefinedField))
        Me.grpSyntax = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.rbtnListValue = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnNumerical = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbtnText = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lstDefaultListValues = New System.Windows.Forms.ListBox()
        Me.btnPlus = New DevComponents.DotNetBar.ButtonX()
        Me.btnMinus = New DevComponents.DotNetBar.ButtonX()
        Me.lblName = New DevComponents.DotNetBar.LabelX()
        Me.txtName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblDescription = New DevComponents.DotNetBar.LabelX()
        Me.txtDescription = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkMandatoryField = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.lblDefaultListValues = New DevComponents.DotNetBar.LabelX()
        Me.grpSyntax.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSyntax
        '
        resources.ApplyResources(Me.grpSyntax, "grpSyntax")
        Me.grpSyntax.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpSyntax.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpSyntax.Controls.Add(Me.rbtnListValue)
        Me.grpSyntax.Controls.Add(Me.rbtnNumerical)
        Me.grpSyntax.Controls.Add(Me.rbtnText)
        Me.grpSyntax.Name = "grpSyntax"
        Me.grpSyntax.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpSyntax.Style.BackColorGradientAngle = 90
        Me.grpSyntax.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpSyntax.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSyntax.Style.BorderBottomWidth = 1
        Me.grpSyntax.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpSyntax.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSyntax.Style.BorderLeftWidth = 1
        Me.grpSyntax.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSyntax.Style.BorderRightWidth = 1
        Me.grpSyntax.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpSyntax.Style.BorderTopWidth = 1
        Me.grpSyntax.Style.CornerDiameter = 4
        Me.grpSyntax.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpSyntax.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpSyntax.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpSyntax.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpSyntax.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'rbtnListValue
        '
        resources.ApplyResources(Me.rbtnListValue, "rbtnListValue")
        Me.rbtnListValue.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnListValue.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnListValue.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnListValue.FocusCuesEnabled = False
        Me.rbtnListValue.Name = "rbtnListValue"
        Me.rbtnListValue.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'rbtnNumerical
        '
        resources.ApplyResources(Me.rbtnNumerical, "rbtnNumerical")
        Me.rbtnNumerical.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnNumerical.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnNumerical.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnNumerical.FocusCuesEnabled = False
        Me.rbtnNumerical.Name = "rbtnNumerical"
        Me.rbtnNumerical.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'rbtnText
        '
        resources.ApplyResources(Me.rbtnText, "rbtnText")
        Me.rbtnText.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.rbtnText.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbtnText.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbtnText.Checked = True
        Me.rbtnText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.rbtnText.CheckValue = "Y"
        Me.rbtnText.FocusCuesEnabled = False
        Me.rbtnText.Name = "rbtnText"
        Me.rbtnText.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstDefaultListValues
        '
        resources.ApplyResources(Me.lstDefaultListValues, "lstDefaultListValues")
        Me.lstDefaultListValues.FormattingEnabled = True
        Me.lstDefaultListValues.Name = "lstDefaultListValues"
        '
        'btnPlus
        '
        resources.ApplyResources(Me.btnPlus, "btnPlus")
        Me.btnPlus.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPlus.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnPlus.FocusCuesEnabled = False
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnMinus
        '
        resources.ApplyResources(Me.btnMinus, "btnMinus")
        Me.btnMinus.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMinus.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnMinus.FocusCuesEnabled = False
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        '
        '
        '
        Me.lblName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblName.Name = "lblName"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        '
        '
        '
        Me.txtName.Border.Class = "TextBoxBorder"
        Me.txtName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtName.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtName.ButtonCustom.DisplayPosition"), Integer)
        Me.txtName.ButtonCustom.Image = CType(resources.GetObject("txtName.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtName.ButtonCustom.Text = resources.GetString("txtName.ButtonCustom.Text")
        Me.txtName.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtName.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtName.ButtonCustom2.Image = CType(resources.GetObject("txtName.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtName.ButtonCustom2.Text = resources.GetString("txtName.ButtonCustom2.Text")
        Me.txtName.Name = "txtName"
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        '
        '
        '
        Me.lblDescription.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescription.Name = "lblDescription"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        '
        '
        '
        Me.txtDescription.Border.Class = "TextBoxBorder"
        Me.txtDescription.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescription.ButtonCustom.DisplayPosition = CType(resources.GetObject("txtDescription.ButtonCustom.DisplayPosition"), Integer)
        Me.txtDescription.ButtonCustom.Image = CType(resources.GetObject("txtDescription.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtDescription.ButtonCustom.Text = resources.GetString("txtDescription.ButtonCustom.Text")
        Me.txtDescription.ButtonCustom2.DisplayPosition = CType(resources.GetObject("txtDescription.ButtonCustom2.DisplayPosition"), Integer)
        Me.txtDescription.ButtonCustom2.Image = CType(resources.GetObject("txtDescription.ButtonCustom2.Image"), System.Drawing.Image)
        Me.txtDescription.ButtonCustom2.Text = resources.GetString("txtDescription.ButtonCustom2.Text")
        Me.txtDescription.Name = "txtDescription"
        '
        'chkMandatoryField
        '
        resources.ApplyResources(Me.chkMandatoryField, "chkMandatoryField")
        '
        '
        '
        Me.chkMandatoryField.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMandatoryField.FocusCuesEnabled = False
        Me.chkMandatoryField.Name = "chkMandatoryField"
        Me.chkMandatoryField.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblDefaultListValues
        '
        resources.ApplyResources(Me.lblDefaultListValues, "lblDefaultListValues")
        '
        '
        '
        Me.lblDefaultListValues.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDefaultListValues.Name = "lblDefaultListValues"
        '
        'FormUserDefinedField
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkMandatoryField)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblDefaultListValues)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnMinus)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.lstDefaultListValues)
        Me.Controls.Add(Me.grpSyntax)
        Me.DoubleBuffered = True
        Me.Name = "FormUserDefinedField"
        Me.grpSyntax.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSyntax As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents rbtnListValue As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents rbtnNumerical As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents rbtnText As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lstDefaultListValues As System.Windows.Forms.ListBox
    Friend WithEvents btnPlus As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnMinus As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblName As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblDescription As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDescription As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkMandatoryField As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblDefaultListValues As DevComponents.DotNetBar.LabelX
End Class
