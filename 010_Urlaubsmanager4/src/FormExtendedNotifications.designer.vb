<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExtendedNotifications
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExtendedNotifications))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DoubleBufferedTableLayoutPanel1 = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpExtendedNotificationsButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.dgridRules = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.colAbsenceType = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.colReq = New DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn()
        Me.colAcc = New DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn()
        Me.colDec = New DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn()
        Me.colCancel = New DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn()
        Me.DoubleBufferedTableLayoutPanel1.SuspendLayout()
        Me.flpExtendedNotificationsButtons.SuspendLayout()
        CType(Me.dgridRules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DoubleBufferedTableLayoutPanel1
        '
        resources.ApplyResources(Me.DoubleBufferedTableLayoutPanel1, "DoubleBufferedTableLayoutPanel1")
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.flpExtendedNotificationsButtons, 0, 1)
        Me.DoubleBufferedTableLayoutPanel1.Controls.Add(Me.dgridRules, 0, 0)
        Me.DoubleBufferedTableLayoutPanel1.Name = "DoubleBufferedTableLayoutPanel1"
        '
        'flpExtendedNotificationsButtons
        '
        resources.ApplyResources(Me.flpExtendedNotificationsButtons, "flpExtendedNotificationsButtons")
        Me.flpExtendedNotificationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpExtendedNotificationsButtons.Controls.Add(Me.btnCancel)
        Me.flpExtendedNotificationsButtons.Controls.Add(Me.btnSave)
        Me.flpExtendedNotificationsButtons.Name = "flpExtendedNotificationsButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'dgridRules
        '
        Me.dgridRules.AllowUserToAddRows = False
        Me.dgridRules.AllowUserToDeleteRows = False
        Me.dgridRules.AllowUserToResizeRows = False
        Me.dgridRules.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgridRules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgridRules.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAbsenceType, Me.colReq, Me.colAcc, Me.colDec, Me.colCancel})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgridRules.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.dgridRules, "dgridRules")
        Me.dgridRules.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.dgridRules.Name = "dgridRules"
        Me.dgridRules.RowHeadersVisible = False
        Me.dgridRules.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'colAbsenceType
        '
        Me.colAbsenceType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.colAbsenceType, "colAbsenceType")
        Me.colAbsenceType.Name = "colAbsenceType"
        Me.colAbsenceType.ReadOnly = True
        Me.colAbsenceType.WordWrap = True
        '
        'colReq
        '
        Me.colReq.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colReq.Checked = True
        Me.colReq.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.colReq.CheckValue = Nothing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colReq.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.colReq, "colReq")
        Me.colReq.Name = "colReq"
        '
        'colAcc
        '
        Me.colAcc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colAcc.Checked = True
        Me.colAcc.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.colAcc.CheckValue = Nothing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colAcc.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colAcc, "colAcc")
        Me.colAcc.Name = "colAcc"
        '
        'colDec
        '
        Me.colDec.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDec.Checked = True
        Me.colDec.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.colDec.CheckValue = Nothing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDec.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.colDec, "colDec")
        Me.colDec.Name = "colDec"
        '
        'colCancel
        '
        Me.colCancel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCancel.Checked = True
        Me.colCancel.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.colCancel.CheckValue = Nothing
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colCancel.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.colCancel, "colCancel")
        Me.colCancel.Name = "colCancel"
        '
        'FormExtendedNotifications
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DoubleBufferedTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormExtendedNotifications"
        Me.DoubleBufferedTableLayoutPanel1.ResumeLayout(False)
        Me.DoubleBufferedTableLayoutPanel1.PerformLayout()
        Me.flpExtendedNotificationsButtons.ResumeLayout(False)
        CType(Me.dgridRules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgridRules As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents colAbsenceType As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colReq As DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn
    Friend WithEvents colAcc As DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn
    Friend WithEvents colDec As DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn
    Friend WithEvents colCancel As DevComponents.DotNetBar.Controls.DataGridViewCheckBoxXColumn
    Friend WithEvents DoubleBufferedTableLayoutPanel1 As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents flpExtendedNotificationsButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
End Class
