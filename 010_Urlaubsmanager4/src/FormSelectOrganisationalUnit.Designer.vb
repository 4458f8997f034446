<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectOrganisationalUnit
    Inherits DevComponents.DotNetBar.OfficeForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectOrganisationalUnit))
        Me.tlpSelOrganisationalUnit = New System.Windows.Forms.TableLayoutPanel()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.pnlOrgUnits = New Urlaubsmanager4.PanelOrganisationalUnits()
        Me.tlpSelOrganisationalUnit.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpSelOrganisationalUnit
        '
        resources.ApplyResources(Me.tlpSelOrganisationalUnit, "tlpSelOrganisationalUnit")
        Me.tlpSelOrganisationalUnit.Controls.Add(Me.flpButtons, 0, 1)
        Me.tlpSelOrganisationalUnit.Controls.Add(Me.pnlOrgUnits, 0, 0)
        Me.tlpSelOrganisationalUnit.Name = "tlpSelOrganisationalUnit"
        '
        'flpButtons
        '
        Me.flpButtons.Controls.Add(Me.btnCancel)
        Me.flpButtons.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.flpButtons, "flpButtons")
        Me.flpButtons.Name = "flpButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlOrgUnits
        '
        Me.pnlOrgUnits.AllowDrop = True
        resources.ApplyResources(Me.pnlOrgUnits, "pnlOrgUnits")
        Me.pnlOrgUnits.BackColor = System.Drawing.Color.Transparent
        Me.pnlOrgUnits.CanAdministrate = False
        Me.pnlOrgUnits.CanEditGS = False
        Me.pnlOrgUnits.Checkboxes = False
        Me.pnlOrgUnits.Name = "pnlOrgUnits"
        Me.pnlOrgUnits.ReadOnlyTree = True
        '
        'FormSelectOrganisationalUnit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpSelOrganisationalUnit)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormSelectOrganisationalUnit"
        Me.tlpSelOrganisationalUnit.ResumeLayout(False)
        Me.tlpSelOrganisationalUnit.PerformLayout()
        Me.flpButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpSelOrganisationalUnit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlOrgUnits As PanelOrganisationalUnits
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
End Class
