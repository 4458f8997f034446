<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelUserDefinedField
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpLayouter = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlControls = New System.Windows.Forms.Panel()
        Me.numNUMERIC = New System.Windows.Forms.NumericUpDown()
        Me.cboListValue = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblCustomFieldName = New System.Windows.Forms.Label()
        Me.tlpLayouter.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        CType(Me.numNUMERIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpLayouter
        '
        Me.tlpLayouter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlpLayouter.AutoSize = True
        Me.tlpLayouter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpLayouter.ColumnCount = 2
        Me.tlpLayouter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpLayouter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.tlpLayouter.Controls.Add(Me.pnlControls, 1, 0)
        Me.tlpLayouter.Controls.Add(Me.lblCustomFieldName, 0, 0)
        Me.tlpLayouter.Location = New System.Drawing.Point(0, 0)
        Me.tlpLayouter.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLayouter.Name = "tlpLayouter"
        Me.tlpLayouter.RowCount = 1
        Me.tlpLayouter.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpLayouter.Size = New System.Drawing.Size(399, 25)
        Me.tlpLayouter.TabIndex = 0
        '
        'pnlControls
        '
        Me.pnlControls.AutoSize = True
        Me.pnlControls.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlControls.Controls.Add(Me.numNUMERIC)
        Me.pnlControls.Controls.Add(Me.cboListValue)
        Me.pnlControls.Controls.Add(Me.txtText)
        Me.pnlControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlControls.Location = New System.Drawing.Point(133, 0)
        Me.pnlControls.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(266, 25)
        Me.pnlControls.TabIndex = 6
        '
        'numNUMERIC
        '
        Me.numNUMERIC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numNUMERIC.DecimalPlaces = 2
        Me.numNUMERIC.Location = New System.Drawing.Point(0, 5)
        Me.numNUMERIC.Margin = New System.Windows.Forms.Padding(0)
        Me.numNUMERIC.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numNUMERIC.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.numNUMERIC.Name = "numNUMERIC"
        Me.numNUMERIC.Size = New System.Drawing.Size(266, 20)
        Me.numNUMERIC.TabIndex = 3
        '
        'cboListValue
        '
        Me.cboListValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboListValue.DisplayMember = "Text"
        Me.cboListValue.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboListValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboListValue.FormattingEnabled = True
        Me.cboListValue.ItemHeight = 14
        Me.cboListValue.Location = New System.Drawing.Point(0, 5)
        Me.cboListValue.Margin = New System.Windows.Forms.Padding(0)
        Me.cboListValue.MinimumSize = New System.Drawing.Size(50, 0)
        Me.cboListValue.Name = "cboListValue"
        Me.cboListValue.Size = New System.Drawing.Size(266, 20)
        Me.cboListValue.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cboListValue.TabIndex = 5
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtText.Border.Class = "TextBoxBorder"
        Me.txtText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtText.Location = New System.Drawing.Point(0, 5)
        Me.txtText.Margin = New System.Windows.Forms.Padding(0)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(266, 20)
        Me.txtText.TabIndex = 4
        '
        'lblCustomFieldName
        '
        Me.lblCustomFieldName.AutoSize = True
        Me.lblCustomFieldName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCustomFieldName.Location = New System.Drawing.Point(0, 0)
        Me.lblCustomFieldName.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCustomFieldName.Name = "lblCustomFieldName"
        Me.lblCustomFieldName.Size = New System.Drawing.Size(133, 25)
        Me.lblCustomFieldName.TabIndex = 1
        Me.lblCustomFieldName.Text = "Custom field name"
        '
        'PanelUserDefinedField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.tlpLayouter)
        Me.Name = "PanelUserDefinedField"
        Me.Size = New System.Drawing.Size(400, 29)
        Me.tlpLayouter.ResumeLayout(False)
        Me.tlpLayouter.PerformLayout()
        Me.pnlControls.ResumeLayout(False)
        CType(Me.numNUMERIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlpLayouter As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCustomFieldName As System.Windows.Forms.Label
    Friend WithEvents txtText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cboListValue As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents numNUMERIC As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlControls As System.Windows.Forms.Panel

End Class
