<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSerialPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSerialPreview))
        Me.lstvDates = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colStartDate = New System.Windows.Forms.ColumnHeader()
        Me.colEndDate = New System.Windows.Forms.ColumnHeader()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lstvDates
        '
        resources.ApplyResources(Me.lstvDates, "lstvDates")
        Me.lstvDates.Border.Class = "ListViewBorder"
        Me.lstvDates.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvDates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colStartDate, Me.colEndDate})
        Me.lstvDates.FullRowSelect = True
        Me.lstvDates.GridLines = True
        Me.lstvDates.Name = "lstvDates"
        Me.lstvDates.UseCompatibleStateImageBehavior = False
        Me.lstvDates.View = System.Windows.Forms.View.Details
        '
        'colStartDate
        '
        resources.ApplyResources(Me.colStartDate, "colStartDate")
        '
        'colEndDate
        '
        resources.ApplyResources(Me.colEndDate, "colEndDate")
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormSerialPreview
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lstvDates)
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormSerialPreview"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstvDates As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colStartDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEndDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
End Class
