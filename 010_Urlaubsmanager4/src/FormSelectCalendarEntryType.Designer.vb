<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectCalendarEntryType
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSelectCalendarEntryType))
        Me.tlpSelectAbsence = New DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpControls = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.lstAbsences = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpSelectAbsence.SuspendLayout()
        Me.flpControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpSelectAbsence
        '
        resources.ApplyResources(Me.tlpSelectAbsence, "tlpSelectAbsence")
        Me.tlpSelectAbsence.Controls.Add(Me.flpControls, 0, 1)
        Me.tlpSelectAbsence.Controls.Add(Me.lstAbsences, 0, 0)
        Me.tlpSelectAbsence.Name = "tlpSelectAbsence"
        '
        'flpControls
        '
        Me.flpControls.Controls.Add(Me.btnCancel)
        Me.flpControls.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.flpControls, "flpControls")
        Me.flpControls.Name = "flpControls"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCancel.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnOK.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lstAbsences
        '
        '
        '
        '
        Me.lstAbsences.Border.Class = "ListViewBorder"
        Me.lstAbsences.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstAbsences.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colClass})
        resources.ApplyResources(Me.lstAbsences, "lstAbsences")
        Me.lstAbsences.FullRowSelect = True
        Me.lstAbsences.Name = "lstAbsences"
        Me.lstAbsences.UseCompatibleStateImageBehavior = False
        Me.lstAbsences.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'colClass
        '
        resources.ApplyResources(Me.colClass, "colClass")
        '
        'FormSelectCalendarEntryType
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpSelectAbsence)
        Me.MaximizeBox = False
        Me.Name = "FormSelectCalendarEntryType"
        Me.tlpSelectAbsence.ResumeLayout(False)
        Me.flpControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpSelectAbsence As DoubleBufferedTableLayoutPanel
    Friend WithEvents flpControls As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstAbsences As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colClass As System.Windows.Forms.ColumnHeader
End Class
