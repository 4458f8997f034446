Partial Class FormMain
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents btnPruefen As System.Windows.Forms.Button
    Friend WithEvents lblUM4 As System.Windows.Forms.Label
    Friend WithEvents cboDatabase As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents grpAuthData As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents chkUseNT As System.Windows.Forms.CheckBox
    Friend WithEvents cboMSSQLServer As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblMicrosoftSqlServer As System.Windows.Forms.Label
    Friend WithEvents btnConnectionTest As System.Windows.Forms.Button
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents btnLoadADB As System.Windows.Forms.Button
    Friend WithEvents lblAMB As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents HighlighterDBCon As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents lblNamenTrennung As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents cpProgress As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents lblCounter As System.Windows.Forms.Label
    Friend WithEvents lblLoad As System.Windows.Forms.Label
    Friend WithEvents txtTrennzeichen As System.Windows.Forms.TextBox
    Friend WithEvents Tooltip As DevComponents.DotNetBar.BalloonTip
    Friend WithEvents rbtnNachnameVorname As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnVornameNachname As System.Windows.Forms.RadioButton
    Friend WithEvents lblSchreibweise As System.Windows.Forms.Label
    Friend WithEvents lblSampleName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
