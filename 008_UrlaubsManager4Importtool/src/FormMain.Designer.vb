Partial Class FormMain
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

    Friend WithEvents grpQuelle As System.Windows.Forms.GroupBox
    Friend WithEvents grpZiel As System.Windows.Forms.GroupBox

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.grpQuelle = New System.Windows.Forms.GroupBox()
        Me.lblSampleName = New System.Windows.Forms.Label()
        Me.rbtnNachnameVorname = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtnVornameNachname = New System.Windows.Forms.RadioButton()
        Me.txtTrennzeichen = New System.Windows.Forms.TextBox()
        Me.lblSchreibweise = New System.Windows.Forms.Label()
        Me.lblNamenTrennung = New System.Windows.Forms.Label()
        Me.grpOutput = New System.Windows.Forms.GroupBox()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.btnLoadADB = New System.Windows.Forms.Button()
        Me.lblAMB = New System.Windows.Forms.Label()
        Me.btnPruefen = New System.Windows.Forms.Button()
        Me.grpZiel = New System.Windows.Forms.GroupBox()
        Me.lblLoad = New System.Windows.Forms.Label()
        Me.cboDatabase = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.grpAuthData = New System.Windows.Forms.GroupBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.chkUseNT = New System.Windows.Forms.CheckBox()
        Me.cboMSSQLServer = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMicrosoftSqlServer = New System.Windows.Forms.Label()
        Me.lblUM4 = New System.Windows.Forms.Label()
        Me.btnConnectionTest = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.HighlighterDBCon = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.cpProgress = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.Tooltip = New DevComponents.DotNetBar.BalloonTip()
        Me.grpQuelle.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.grpZiel.SuspendLayout()
        Me.grpAuthData.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpQuelle
        '
        Me.grpQuelle.Controls.Add(Me.lblSampleName)
        Me.grpQuelle.Controls.Add(Me.rbtnNachnameVorname)
        Me.grpQuelle.Controls.Add(Me.Label1)
        Me.grpQuelle.Controls.Add(Me.rbtnVornameNachname)
        Me.grpQuelle.Controls.Add(Me.txtTrennzeichen)
        Me.grpQuelle.Controls.Add(Me.lblSchreibweise)
        Me.grpQuelle.Controls.Add(Me.lblNamenTrennung)
        Me.grpQuelle.Controls.Add(Me.grpOutput)
        Me.grpQuelle.Controls.Add(Me.btnLoadADB)
        Me.grpQuelle.Controls.Add(Me.lblAMB)
        resources.ApplyResources(Me.grpQuelle, "grpQuelle")
        Me.grpQuelle.Name = "grpQuelle"
        Me.grpQuelle.TabStop = False
        '
        'lblSampleName
        '
        resources.ApplyResources(Me.lblSampleName, "lblSampleName")
        Me.lblSampleName.Name = "lblSampleName"
        '
        'rbtnNachnameVorname
        '
        resources.ApplyResources(Me.rbtnNachnameVorname, "rbtnNachnameVorname")
        Me.rbtnNachnameVorname.Name = "rbtnNachnameVorname"
        Me.rbtnNachnameVorname.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'rbtnVornameNachname
        '
        resources.ApplyResources(Me.rbtnVornameNachname, "rbtnVornameNachname")
        Me.rbtnVornameNachname.Checked = True
        Me.rbtnVornameNachname.Name = "rbtnVornameNachname"
        Me.rbtnVornameNachname.TabStop = True
        Me.rbtnVornameNachname.UseVisualStyleBackColor = True
        '
        'txtTrennzeichen
        '
        Me.Tooltip.SetBalloonCaption(Me.txtTrennzeichen, resources.GetString("txtTrennzeichen.BalloonCaption"))
        Me.Tooltip.SetBalloonText(Me.txtTrennzeichen, resources.GetString("txtTrennzeichen.BalloonText"))
        resources.ApplyResources(Me.txtTrennzeichen, "txtTrennzeichen")
        Me.txtTrennzeichen.Name = "txtTrennzeichen"
        '
        'lblSchreibweise
        '
        resources.ApplyResources(Me.lblSchreibweise, "lblSchreibweise")
        Me.lblSchreibweise.Name = "lblSchreibweise"
        '
        'lblNamenTrennung
        '
        resources.ApplyResources(Me.lblNamenTrennung, "lblNamenTrennung")
        Me.lblNamenTrennung.Name = "lblNamenTrennung"
        '
        'grpOutput
        '
        Me.grpOutput.Controls.Add(Me.lblOutput)
        resources.ApplyResources(Me.grpOutput, "grpOutput")
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.TabStop = False
        '
        'lblOutput
        '
        resources.ApplyResources(Me.lblOutput, "lblOutput")
        Me.lblOutput.Name = "lblOutput"
        '
        'btnLoadADB
        '
        resources.ApplyResources(Me.btnLoadADB, "btnLoadADB")
        Me.btnLoadADB.Name = "btnLoadADB"
        Me.btnLoadADB.UseVisualStyleBackColor = True
        '
        'lblAMB
        '
        resources.ApplyResources(Me.lblAMB, "lblAMB")
        Me.lblAMB.Name = "lblAMB"
        '
        'btnPruefen
        '
        resources.ApplyResources(Me.btnPruefen, "btnPruefen")
        Me.btnPruefen.Name = "btnPruefen"
        Me.btnPruefen.UseVisualStyleBackColor = True
        '
        'grpZiel
        '
        Me.grpZiel.Controls.Add(Me.lblLoad)
        Me.grpZiel.Controls.Add(Me.cboDatabase)
        Me.grpZiel.Controls.Add(Me.lblDatabase)
        Me.grpZiel.Controls.Add(Me.grpAuthData)
        Me.grpZiel.Controls.Add(Me.chkUseNT)
        Me.grpZiel.Controls.Add(Me.cboMSSQLServer)
        Me.grpZiel.Controls.Add(Me.lblMicrosoftSqlServer)
        resources.ApplyResources(Me.grpZiel, "grpZiel")
        Me.grpZiel.Name = "grpZiel"
        Me.grpZiel.TabStop = False
        '
        'lblLoad
        '
        resources.ApplyResources(Me.lblLoad, "lblLoad")
        Me.lblLoad.Name = "lblLoad"
        '
        'cboDatabase
        '
        Me.cboDatabase.DisplayMember = "Text"
        Me.cboDatabase.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDatabase.FormattingEnabled = True
        resources.ApplyResources(Me.cboDatabase, "cboDatabase")
        Me.cboDatabase.Name = "cboDatabase"
        Me.cboDatabase.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblDatabase
        '
        resources.ApplyResources(Me.lblDatabase, "lblDatabase")
        Me.lblDatabase.Name = "lblDatabase"
        '
        'grpAuthData
        '
        Me.grpAuthData.Controls.Add(Me.txtPassword)
        Me.grpAuthData.Controls.Add(Me.txtUserName)
        Me.grpAuthData.Controls.Add(Me.lblPassword)
        Me.grpAuthData.Controls.Add(Me.lblUsername)
        resources.ApplyResources(Me.grpAuthData, "grpAuthData")
        Me.grpAuthData.Name = "grpAuthData"
        Me.grpAuthData.TabStop = False
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtUserName
        '
        resources.ApplyResources(Me.txtUserName, "txtUserName")
        Me.txtUserName.Name = "txtUserName"
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'lblUsername
        '
        resources.ApplyResources(Me.lblUsername, "lblUsername")
        Me.lblUsername.Name = "lblUsername"
        '
        'chkUseNT
        '
        resources.ApplyResources(Me.chkUseNT, "chkUseNT")
        Me.chkUseNT.Name = "chkUseNT"
        Me.chkUseNT.UseVisualStyleBackColor = True
        '
        'cboMSSQLServer
        '
        Me.cboMSSQLServer.DisplayMember = "Text"
        Me.cboMSSQLServer.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMSSQLServer.FormattingEnabled = True
        resources.ApplyResources(Me.cboMSSQLServer, "cboMSSQLServer")
        Me.cboMSSQLServer.Name = "cboMSSQLServer"
        Me.cboMSSQLServer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblMicrosoftSqlServer
        '
        resources.ApplyResources(Me.lblMicrosoftSqlServer, "lblMicrosoftSqlServer")
        Me.lblMicrosoftSqlServer.Name = "lblMicrosoftSqlServer"
        '
        'lblUM4
        '
        resources.ApplyResources(Me.lblUM4, "lblUM4")
        Me.lblUM4.Name = "lblUM4"
        '
        'btnConnectionTest
        '
        resources.ApplyResources(Me.btnConnectionTest, "btnConnectionTest")
        Me.btnConnectionTest.Name = "btnConnectionTest"
        Me.btnConnectionTest.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'HighlighterDBCon
        '
        Me.HighlighterDBCon.ContainerControl = Me
        Me.HighlighterDBCon.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'cpProgress
        '
        Me.cpProgress.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.cpProgress, "cpProgress")
        Me.cpProgress.Name = "cpProgress"
        Me.cpProgress.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        '
        'lblProgress
        '
        resources.ApplyResources(Me.lblProgress, "lblProgress")
        Me.lblProgress.Name = "lblProgress"
        '
        'lblCounter
        '
        resources.ApplyResources(Me.lblCounter, "lblCounter")
        Me.lblCounter.Name = "lblCounter"
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.cpProgress)
        Me.Controls.Add(Me.lblUM4)
        Me.Controls.Add(Me.btnConnectionTest)
        Me.Controls.Add(Me.btnPruefen)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpZiel)
        Me.Controls.Add(Me.grpQuelle)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Name = "FormMain"
        Me.grpQuelle.ResumeLayout(False)
        Me.grpQuelle.PerformLayout()
        Me.grpOutput.ResumeLayout(False)
        Me.grpZiel.ResumeLayout(False)
        Me.grpZiel.PerformLayout()
        Me.grpAuthData.ResumeLayout(False)
        Me.grpAuthData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
