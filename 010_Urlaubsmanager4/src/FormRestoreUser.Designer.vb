<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRestoreUser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRestoreUser))
        Me.tlpDeletedUser = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.flpUserManagementDefaultButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnSearch = New DevComponents.DotNetBar.ButtonX()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lstDeletedUsers = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tlpDeletedUser.SuspendLayout()
        Me.flpUserManagementDefaultButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpDeletedUser
        '
        Me.tlpDeletedUser.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpDeletedUser, "tlpDeletedUser")
        Me.tlpDeletedUser.Controls.Add(Me.flpUserManagementDefaultButtons, 0, 1)
        Me.tlpDeletedUser.Controls.Add(Me.lstDeletedUsers, 0, 0)
        Me.tlpDeletedUser.Name = "tlpDeletedUser"
        '
        'flpUserManagementDefaultButtons
        '
        resources.ApplyResources(Me.flpUserManagementDefaultButtons, "flpUserManagementDefaultButtons")
        Me.flpUserManagementDefaultButtons.Controls.Add(Me.btnCancel)
        Me.flpUserManagementDefaultButtons.Controls.Add(Me.btnSave)
        Me.flpUserManagementDefaultButtons.Controls.Add(Me.btnSearch)
        Me.flpUserManagementDefaultButtons.Controls.Add(Me.txtSearch)
        Me.flpUserManagementDefaultButtons.Name = "flpUserManagementDefaultButtons"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.FocusCuesEnabled = False
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSave.FocusCuesEnabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSearch
        '
        Me.btnSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSearch.FocusCuesEnabled = False
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtSearch
        '
        resources.ApplyResources(Me.txtSearch, "txtSearch")
        Me.txtSearch.Name = "txtSearch"
        '
        'lstDeletedUsers
        '
        Me.lstDeletedUsers.Border.Class = "ListViewBorder"
        Me.lstDeletedUsers.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstDeletedUsers.CheckBoxes = True
        Me.lstDeletedUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colOrgUnit})
        resources.ApplyResources(Me.lstDeletedUsers, "lstDeletedUsers")
        Me.lstDeletedUsers.FullRowSelect = True
        Me.lstDeletedUsers.HideSelection = False
        Me.lstDeletedUsers.Name = "lstDeletedUsers"
        Me.lstDeletedUsers.UseCompatibleStateImageBehavior = False
        Me.lstDeletedUsers.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'colOrgUnit
        '
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        '
        'FormRestoreUser
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpDeletedUser)
        Me.DoubleBuffered = True
        Me.Name = "FormRestoreUser"
        Me.tlpDeletedUser.ResumeLayout(False)
        Me.tlpDeletedUser.PerformLayout()
        Me.flpUserManagementDefaultButtons.ResumeLayout(False)
        Me.flpUserManagementDefaultButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpDeletedUser As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents flpUserManagementDefaultButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstDeletedUsers As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
End Class
