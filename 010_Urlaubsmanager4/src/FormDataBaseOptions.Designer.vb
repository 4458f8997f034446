<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormDatabaseOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDatabaseOptions))
    Me.SuperTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
    Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
    Me.btnReviewHolidayCalculation = New DevComponents.DotNetBar.ButtonX()
    Me.btnConfigureDatabase = New DevComponents.DotNetBar.ButtonX()
    Me.btnBackup = New DevComponents.DotNetBar.ButtonX()
    Me.tiDatabaseOptions = New DevComponents.DotNetBar.SuperTabItem()
    CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuperTabControl1.SuspendLayout()
    Me.SuperTabControlPanel4.SuspendLayout()
    Me.SuspendLayout()
    '
    'SuperTabControl1
    '
    '
    '
    '
    Me.SuperTabControl1.ControlBox.CloseBox.Name = ""
    '
    '
    '
    Me.SuperTabControl1.ControlBox.MenuBox.Name = ""
    Me.SuperTabControl1.ControlBox.Name = ""
    Me.SuperTabControl1.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabControl1.ControlBox.MenuBox, Me.SuperTabControl1.ControlBox.CloseBox})
    Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel4)
    resources.ApplyResources(Me.SuperTabControl1, "SuperTabControl1")
    Me.SuperTabControl1.Name = "SuperTabControl1"
    Me.SuperTabControl1.ReorderTabsEnabled = True
    Me.SuperTabControl1.SelectedTabIndex = 0
    Me.SuperTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tiDatabaseOptions})
    '
    'SuperTabControlPanel4
    '
    Me.SuperTabControlPanel4.Controls.Add(Me.btnReviewHolidayCalculation)
    Me.SuperTabControlPanel4.Controls.Add(Me.btnConfigureDatabase)
    Me.SuperTabControlPanel4.Controls.Add(Me.btnBackup)
    resources.ApplyResources(Me.SuperTabControlPanel4, "SuperTabControlPanel4")
    Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
    Me.SuperTabControlPanel4.TabItem = Me.tiDatabaseOptions
    '
    'btnReviewHolidayCalculation
    '
    Me.btnReviewHolidayCalculation.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnReviewHolidayCalculation.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnReviewHolidayCalculation, "btnReviewHolidayCalculation")
    Me.btnReviewHolidayCalculation.Name = "btnReviewHolidayCalculation"
    Me.btnReviewHolidayCalculation.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
    '
    'btnConfigureDatabase
    '
    Me.btnConfigureDatabase.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnConfigureDatabase.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnConfigureDatabase, "btnConfigureDatabase")
    Me.btnConfigureDatabase.Name = "btnConfigureDatabase"
    Me.btnConfigureDatabase.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
    '
    'btnBackup
    '
    Me.btnBackup.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnBackup.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    resources.ApplyResources(Me.btnBackup, "btnBackup")
    Me.btnBackup.Name = "btnBackup"
    Me.btnBackup.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
    '
    'tiDatabaseOptions
    '
    Me.tiDatabaseOptions.AttachedControl = Me.SuperTabControlPanel4
    Me.tiDatabaseOptions.GlobalItem = False
    Me.tiDatabaseOptions.Name = "tiDatabaseOptions"
    '
    'FormDatabaseOptions
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.SuperTabControl1)
    Me.DoubleBuffered = True
    Me.EnableGlass = False
    Me.Name = "FormDatabaseOptions"
    CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SuperTabControl1.ResumeLayout(False)
    Me.SuperTabControlPanel4.ResumeLayout(False)
    Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SuperTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel4 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents btnConfigureDatabase As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnBackup As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tiDatabaseOptions As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents btnReviewHolidayCalculation As DevComponents.DotNetBar.ButtonX
End Class
