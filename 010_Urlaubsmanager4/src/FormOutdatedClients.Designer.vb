<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOutdatedClients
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOutdatedClients))
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lvOutdatedClients = New System.Windows.Forms.ListView()
        Me.colUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIP = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colHostName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLastLogIn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnSaveList = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.cbDontShowAgain = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Name = "lblHeader"
        '
        'lvOutdatedClients
        '
        resources.ApplyResources(Me.lvOutdatedClients, "lvOutdatedClients")
        Me.lvOutdatedClients.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUser, Me.colVersion, Me.colIP, Me.colHostName, Me.colLastLogIn})
        Me.lvOutdatedClients.Name = "lvOutdatedClients"
        Me.lvOutdatedClients.UseCompatibleStateImageBehavior = False
        Me.lvOutdatedClients.View = System.Windows.Forms.View.Details
        '
        'colUser
        '
        resources.ApplyResources(Me.colUser, "colUser")
        '
        'colVersion
        '
        resources.ApplyResources(Me.colVersion, "colVersion")
        '
        'colIP
        '
        resources.ApplyResources(Me.colIP, "colIP")
        '
        'colHostName
        '
        resources.ApplyResources(Me.colHostName, "colHostName")
        '
        'colLastLogIn
        '
        resources.ApplyResources(Me.colLastLogIn, "colLastLogIn")
        '
        'btnSaveList
        '
        resources.ApplyResources(Me.btnSaveList, "btnSaveList")
        Me.btnSaveList.Name = "btnSaveList"
        Me.btnSaveList.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'cbDontShowAgain
        '
        resources.ApplyResources(Me.cbDontShowAgain, "cbDontShowAgain")
        Me.cbDontShowAgain.Name = "cbDontShowAgain"
        Me.cbDontShowAgain.UseVisualStyleBackColor = True
        '
        'FormOutdatedClients
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cbDontShowAgain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnSaveList)
        Me.Controls.Add(Me.lvOutdatedClients)
        Me.Controls.Add(Me.lblHeader)
        Me.Name = "FormOutdatedClients"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lvOutdatedClients As System.Windows.Forms.ListView
    Friend WithEvents btnSaveList As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents colVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIP As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLastLogIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHostName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbDontShowAgain As System.Windows.Forms.CheckBox
End Class
