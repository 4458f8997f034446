<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormActionMessageDisplay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormActionMessageDisplay))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblQuestion = New DevComponents.DotNetBar.LabelX()
        Me.lstvActions = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colIcon = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOrgUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAction = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imglActions = New System.Windows.Forms.ImageList(Me.components)
        Me.flpActionButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnNo = New DevComponents.DotNetBar.ButtonX()
        Me.btnYes = New DevComponents.DotNetBar.ButtonX()
        Me.btnAbort = New DevComponents.DotNetBar.ButtonX()
        Me.btnSkip = New DevComponents.DotNetBar.ButtonX()
        Me.btnContinue = New DevComponents.DotNetBar.ButtonX()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblLongText = New System.Windows.Forms.Label()
        Me.lblFurtherInformation = New DevComponents.DotNetBar.LabelX()
        Me.chkAdjustCollisions = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.flpActionButtons.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblQuestion, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstvActions, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.flpActionButtons, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlInfo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAdjustCollisions, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblQuestion
        '
        resources.ApplyResources(Me.lblQuestion, "lblQuestion")
        '
        '
        '
        Me.lblQuestion.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Symbol = ChrW(&HF059)
        Me.lblQuestion.WordWrap = True
        '
        'lstvActions
        '
        '
        '
        '
        Me.lstvActions.Border.Class = "ListViewBorder"
        Me.lstvActions.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvActions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIcon, Me.colUser, Me.colOrgUnit, Me.colAction})
        resources.ApplyResources(Me.lstvActions, "lstvActions")
        Me.lstvActions.FullRowSelect = True
        Me.lstvActions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstvActions.MultiSelect = False
        Me.lstvActions.Name = "lstvActions"
        Me.lstvActions.SmallImageList = Me.imglActions
        Me.lstvActions.UseCompatibleStateImageBehavior = False
        Me.lstvActions.View = System.Windows.Forms.View.Details
        '
        'colIcon
        '
        resources.ApplyResources(Me.colIcon, "colIcon")
        '
        'colUser
        '
        resources.ApplyResources(Me.colUser, "colUser")
        '
        'colOrgUnit
        '
        resources.ApplyResources(Me.colOrgUnit, "colOrgUnit")
        '
        'colAction
        '
        resources.ApplyResources(Me.colAction, "colAction")
        '
        'imglActions
        '
        Me.imglActions.ImageStream = CType(resources.GetObject("imglActions.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglActions.TransparentColor = System.Drawing.Color.Transparent
        Me.imglActions.Images.SetKeyName(0, "Mailing.png")
        Me.imglActions.Images.SetKeyName(1, "Apply.png")
        Me.imglActions.Images.SetKeyName(2, "Warning.png")
        Me.imglActions.Images.SetKeyName(3, "Info.png")
        Me.imglActions.Images.SetKeyName(4, "No.png")
        '
        'flpActionButtons
        '
        resources.ApplyResources(Me.flpActionButtons, "flpActionButtons")
        Me.flpActionButtons.Controls.Add(Me.btnOK)
        Me.flpActionButtons.Controls.Add(Me.btnNo)
        Me.flpActionButtons.Controls.Add(Me.btnYes)
        Me.flpActionButtons.Controls.Add(Me.btnAbort)
        Me.flpActionButtons.Controls.Add(Me.btnSkip)
        Me.flpActionButtons.Controls.Add(Me.btnContinue)
        Me.flpActionButtons.Name = "flpActionButtons"
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnNo
        '
        Me.btnNo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnNo.Image = CType(resources.GetObject("btnNo.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnNo, "btnNo")
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnYes
        '
        Me.btnYes.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnYes.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnYes.Image = CType(resources.GetObject("btnYes.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnYes, "btnYes")
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAbort
        '
        Me.btnAbort.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAbort, "btnAbort")
        Me.btnAbort.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAbort.Image = CType(resources.GetObject("btnAbort.Image"), System.Drawing.Image)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSkip
        '
        Me.btnSkip.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSkip.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSkip.Image = CType(resources.GetObject("btnSkip.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnSkip, "btnSkip")
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnContinue
        '
        Me.btnContinue.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnContinue, "btnContinue")
        Me.btnContinue.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnContinue.Image = CType(resources.GetObject("btnContinue.Image"), System.Drawing.Image)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlInfo
        '
        resources.ApplyResources(Me.pnlInfo, "pnlInfo")
        Me.pnlInfo.Controls.Add(Me.lblLongText)
        Me.pnlInfo.Controls.Add(Me.lblFurtherInformation)
        Me.pnlInfo.Name = "pnlInfo"
        '
        'lblLongText
        '
        resources.ApplyResources(Me.lblLongText, "lblLongText")
        Me.lblLongText.Name = "lblLongText"
        '
        'lblFurtherInformation
        '
        resources.ApplyResources(Me.lblFurtherInformation, "lblFurtherInformation")
        '
        '
        '
        Me.lblFurtherInformation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFurtherInformation.Name = "lblFurtherInformation"
        Me.lblFurtherInformation.Symbol = ChrW(&HF05A)
        Me.lblFurtherInformation.WordWrap = True
        '
        'chkAdjustCollisions
        '
        resources.ApplyResources(Me.chkAdjustCollisions, "chkAdjustCollisions")
        '
        '
        '
        Me.chkAdjustCollisions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAdjustCollisions.Name = "chkAdjustCollisions"
        Me.chkAdjustCollisions.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'FormActionMessageDisplay
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormActionMessageDisplay"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.flpActionButtons.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpActionButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnYes As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAbort As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSkip As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnContinue As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lstvActions As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOrgUnit As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAction As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents lblLongText As System.Windows.Forms.Label
    Friend WithEvents lblFurtherInformation As DevComponents.DotNetBar.LabelX
    Friend WithEvents imglActions As System.Windows.Forms.ImageList
    Friend WithEvents lblQuestion As DevComponents.DotNetBar.LabelX
    Friend WithEvents colIcon As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkAdjustCollisions As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
