<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRewriteEntryCalculation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRewriteEntryCalculation))
        Me.btnContinue = New DevComponents.DotNetBar.ButtonX()
        Me.rbNone = New System.Windows.Forms.RadioButton()
        Me.rbFuture = New System.Windows.Forms.RadioButton()
        Me.rbTime = New System.Windows.Forms.RadioButton()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.dpLowerBound = New System.Windows.Forms.DateTimePicker()
        Me.pnlSelections = New System.Windows.Forms.Panel()
        Me.lblInfo = New DevComponents.DotNetBar.LabelX()
        Me.pnlSelections.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnContinue
        '
        Me.btnContinue.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnContinue.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnContinue, "btnContinue")
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'rbNone
        '
        resources.ApplyResources(Me.rbNone, "rbNone")
        Me.rbNone.Checked = True
        Me.rbNone.Name = "rbNone"
        Me.rbNone.TabStop = True
        Me.rbNone.UseVisualStyleBackColor = True
        '
        'rbFuture
        '
        resources.ApplyResources(Me.rbFuture, "rbFuture")
        Me.rbFuture.Name = "rbFuture"
        Me.rbFuture.UseVisualStyleBackColor = True
        '
        'rbTime
        '
        resources.ApplyResources(Me.rbTime, "rbTime")
        Me.rbTime.Name = "rbTime"
        Me.rbTime.UseVisualStyleBackColor = True
        '
        'rbAll
        '
        resources.ApplyResources(Me.rbAll, "rbAll")
        Me.rbAll.Name = "rbAll"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'dpLowerBound
        '
        resources.ApplyResources(Me.dpLowerBound, "dpLowerBound")
        Me.dpLowerBound.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpLowerBound.Name = "dpLowerBound"
        Me.dpLowerBound.Location = New System.Drawing.Point(680, 49)
        '
        'pnlSelections
        '
        Me.pnlSelections.Controls.Add(Me.dpLowerBound)
        Me.pnlSelections.Controls.Add(Me.rbAll)
        Me.pnlSelections.Controls.Add(Me.rbTime)
        Me.pnlSelections.Controls.Add(Me.rbFuture)
        Me.pnlSelections.Controls.Add(Me.rbNone)
        resources.ApplyResources(Me.pnlSelections, "pnlSelections")
        Me.pnlSelections.Name = "pnlSelections"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        '
        '
        '
        Me.lblInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfo.Name = "lblInfo"
        '
        'FormRewriteEntryCalculation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.pnlSelections)
        Me.Controls.Add(Me.lblInfo)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.MaximizeBox = False
        Me.Name = "FormRewriteEntryCalculation"
        Me.pnlSelections.ResumeLayout(False)
        Me.pnlSelections.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnContinue As DevComponents.DotNetBar.ButtonX
    Friend WithEvents rbNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbFuture As System.Windows.Forms.RadioButton
    Friend WithEvents rbTime As System.Windows.Forms.RadioButton
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents dpLowerBound As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlSelections As System.Windows.Forms.Panel
    Private WithEvents lblInfo As DevComponents.DotNetBar.LabelX
End Class
