<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelMessages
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelMessages))
        Me.tlpMessages = New System.Windows.Forms.TableLayoutPanel()
        Me.tctlMessages = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpInBox = New System.Windows.Forms.TableLayoutPanel()
        Me.lstInBox = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colInSender = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colInMessage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colInReceived = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colInRead = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imglMail = New System.Windows.Forms.ImageList(Me.components)
        Me.tiInbox = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpOutBox = New System.Windows.Forms.TableLayoutPanel()
        Me.lstOutBox = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colOutRecipient = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOutMessage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOutReceived = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOutRead = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tiOutbox = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSelectAll = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDelSelItems = New DevComponents.DotNetBar.ButtonItem()
        Me.sctlReadMessage = New DevComponents.DotNetBar.SuperTabControl()
        Me.tlpSubject = New Urlaubsmanager4.DoubleBufferedTableLayoutPanel(Me.components)
        Me.txtSubject = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPerson = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMessageValue = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSendTo = New DevComponents.DotNetBar.ButtonX()
        Me.lblSubject = New DevComponents.DotNetBar.LabelX()
        Me.btnSend = New DevComponents.DotNetBar.ButtonX()
        Me.lblAction = New DevComponents.DotNetBar.LabelItem()
        Me.btnApprove = New DevComponents.DotNetBar.ButtonItem()
        Me.btnApproveDeputy = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDismiss = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPropertiesOfEntry = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNewMessage = New DevComponents.DotNetBar.ButtonItem()
        Me.btnAnswer = New DevComponents.DotNetBar.ButtonItem()
        Me.btnForward = New DevComponents.DotNetBar.ButtonItem()
        Me.grpMessages = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.tlpGlobalMessageTable = New System.Windows.Forms.TableLayoutPanel()
        Me.flpUserInformationsButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPopUpOut = New DevComponents.DotNetBar.ButtonX()
        Me.btnPopUpIn = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.bgWorker = New System.ComponentModel.BackgroundWorker()
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.tlpMessages.SuspendLayout()
        CType(Me.tctlMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tctlMessages.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.tlpInBox.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.tlpOutBox.SuspendLayout()
        CType(Me.sctlReadMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sctlReadMessage.SuspendLayout()
        Me.tlpSubject.SuspendLayout()
        Me.grpMessages.SuspendLayout()
        Me.tlpGlobalMessageTable.SuspendLayout()
        Me.flpUserInformationsButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMessages
        '
        resources.ApplyResources(Me.tlpMessages, "tlpMessages")
        Me.tlpMessages.Controls.Add(Me.tctlMessages, 0, 0)
        Me.tlpMessages.Controls.Add(Me.sctlReadMessage, 0, 1)
        Me.tlpMessages.Name = "tlpMessages"
        '
        'tctlMessages
        '
        '
        '
        '
        Me.tctlMessages.ControlBox.Category = resources.GetString("tctlMessages.ControlBox.Category")
        Me.tctlMessages.ControlBox.CloseBox.Category = resources.GetString("tctlMessages.ControlBox.CloseBox.Category")
        Me.tctlMessages.ControlBox.CloseBox.Description = resources.GetString("tctlMessages.ControlBox.CloseBox.Description")
        Me.tctlMessages.ControlBox.CloseBox.Name = ""
        Me.tctlMessages.ControlBox.CloseBox.Tag = resources.GetObject("tctlMessages.ControlBox.CloseBox.Tag")
        Me.tctlMessages.ControlBox.Description = resources.GetString("tctlMessages.ControlBox.Description")
        Me.tctlMessages.ControlBox.MenuBox.Category = resources.GetString("tctlMessages.ControlBox.MenuBox.Category")
        Me.tctlMessages.ControlBox.MenuBox.Description = resources.GetString("tctlMessages.ControlBox.MenuBox.Description")
        Me.tctlMessages.ControlBox.MenuBox.Name = ""
        Me.tctlMessages.ControlBox.MenuBox.Tag = resources.GetObject("tctlMessages.ControlBox.MenuBox.Tag")
        Me.tctlMessages.ControlBox.Name = ""
        Me.tctlMessages.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tctlMessages.ControlBox.MenuBox, Me.tctlMessages.ControlBox.CloseBox})
        Me.tctlMessages.ControlBox.Tag = resources.GetObject("tctlMessages.ControlBox.Tag")
        Me.tctlMessages.Controls.Add(Me.SuperTabControlPanel1)
        Me.tctlMessages.Controls.Add(Me.SuperTabControlPanel2)
        resources.ApplyResources(Me.tctlMessages, "tctlMessages")
        Me.tctlMessages.Name = "tctlMessages"
        Me.tctlMessages.ReorderTabsEnabled = True
        Me.tctlMessages.SelectedTabIndex = 1
        Me.tctlMessages.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tiInbox, Me.tiOutbox, Me.btnSelectAll, Me.btnDelSelItems})
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.tlpInBox)
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.tiInbox
        '
        'tlpInBox
        '
        resources.ApplyResources(Me.tlpInBox, "tlpInBox")
        Me.tlpInBox.Controls.Add(Me.lstInBox, 0, 0)
        Me.tlpInBox.Name = "tlpInBox"
        '
        'lstInBox
        '
        Me.lstInBox.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstInBox.Border.Class = "ListViewBorder"
        Me.lstInBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstInBox.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colInSender, Me.colInMessage, Me.colInReceived, Me.colInRead})
        resources.ApplyResources(Me.lstInBox, "lstInBox")
        Me.lstInBox.FullRowSelect = True
        Me.lstInBox.HideSelection = False
        Me.lstInBox.Name = "lstInBox"
        Me.lstInBox.SmallImageList = Me.imglMail
        Me.lstInBox.UseCompatibleStateImageBehavior = False
        Me.lstInBox.View = System.Windows.Forms.View.Details
        '
        'colInSender
        '
        resources.ApplyResources(Me.colInSender, "colInSender")
        '
        'colInMessage
        '
        resources.ApplyResources(Me.colInMessage, "colInMessage")
        '
        'colInReceived
        '
        resources.ApplyResources(Me.colInReceived, "colInReceived")
        '
        'colInRead
        '
        resources.ApplyResources(Me.colInRead, "colInRead")
        '
        'imglMail
        '
        Me.imglMail.ImageStream = CType(resources.GetObject("imglMail.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglMail.TransparentColor = System.Drawing.Color.Transparent
        Me.imglMail.Images.SetKeyName(0, "Envelope.png")
        Me.imglMail.Images.SetKeyName(1, "open_envelope.png")
        '
        'tiInbox
        '
        Me.tiInbox.AttachedControl = Me.SuperTabControlPanel1
        Me.tiInbox.GlobalItem = False
        Me.tiInbox.Image = CType(resources.GetObject("tiInbox.Image"), System.Drawing.Image)
        Me.tiInbox.Name = "tiInbox"
        resources.ApplyResources(Me.tiInbox, "tiInbox")
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.tlpOutBox)
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.tiOutbox
        '
        'tlpOutBox
        '
        resources.ApplyResources(Me.tlpOutBox, "tlpOutBox")
        Me.tlpOutBox.Controls.Add(Me.lstOutBox, 0, 0)
        Me.tlpOutBox.Name = "tlpOutBox"
        '
        'lstOutBox
        '
        Me.lstOutBox.Activation = System.Windows.Forms.ItemActivation.OneClick
        '
        '
        '
        Me.lstOutBox.Border.Class = "ListViewBorder"
        Me.lstOutBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstOutBox.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colOutRecipient, Me.colOutMessage, Me.colOutReceived, Me.colOutRead})
        resources.ApplyResources(Me.lstOutBox, "lstOutBox")
        Me.lstOutBox.FullRowSelect = True
        Me.lstOutBox.Name = "lstOutBox"
        Me.lstOutBox.SmallImageList = Me.imglMail
        Me.lstOutBox.UseCompatibleStateImageBehavior = False
        Me.lstOutBox.View = System.Windows.Forms.View.Details
        '
        'colOutRecipient
        '
        resources.ApplyResources(Me.colOutRecipient, "colOutRecipient")
        '
        'colOutMessage
        '
        resources.ApplyResources(Me.colOutMessage, "colOutMessage")
        '
        'colOutReceived
        '
        resources.ApplyResources(Me.colOutReceived, "colOutReceived")
        '
        'colOutRead
        '
        resources.ApplyResources(Me.colOutRead, "colOutRead")
        '
        'tiOutbox
        '
        Me.tiOutbox.AttachedControl = Me.SuperTabControlPanel2
        Me.tiOutbox.GlobalItem = False
        Me.tiOutbox.Image = CType(resources.GetObject("tiOutbox.Image"), System.Drawing.Image)
        Me.tiOutbox.Name = "tiOutbox"
        resources.ApplyResources(Me.tiOutbox, "tiOutbox")
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BeginGroup = True
        Me.btnSelectAll.Name = "btnSelectAll"
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        '
        'btnDelSelItems
        '
        Me.btnDelSelItems.Name = "btnDelSelItems"
        resources.ApplyResources(Me.btnDelSelItems, "btnDelSelItems")
        '
        'sctlReadMessage
        '
        '
        '
        '
        Me.sctlReadMessage.ControlBox.Category = resources.GetString("sctlReadMessage.ControlBox.Category")
        Me.sctlReadMessage.ControlBox.CloseBox.Category = resources.GetString("sctlReadMessage.ControlBox.CloseBox.Category")
        Me.sctlReadMessage.ControlBox.CloseBox.Description = resources.GetString("sctlReadMessage.ControlBox.CloseBox.Description")
        Me.sctlReadMessage.ControlBox.CloseBox.Name = ""
        Me.sctlReadMessage.ControlBox.CloseBox.Tag = resources.GetObject("sctlReadMessage.ControlBox.CloseBox.Tag")
        Me.sctlReadMessage.ControlBox.Description = resources.GetString("sctlReadMessage.ControlBox.Description")
        Me.sctlReadMessage.ControlBox.MenuBox.Category = resources.GetString("sctlReadMessage.ControlBox.MenuBox.Category")
        Me.sctlReadMessage.ControlBox.MenuBox.Description = resources.GetString("sctlReadMessage.ControlBox.MenuBox.Description")
        Me.sctlReadMessage.ControlBox.MenuBox.Name = ""
        Me.sctlReadMessage.ControlBox.MenuBox.Tag = resources.GetObject("sctlReadMessage.ControlBox.MenuBox.Tag")
        Me.sctlReadMessage.ControlBox.Name = ""
        Me.sctlReadMessage.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.sctlReadMessage.ControlBox.MenuBox, Me.sctlReadMessage.ControlBox.CloseBox})
        Me.sctlReadMessage.ControlBox.Tag = resources.GetObject("sctlReadMessage.ControlBox.Tag")
        Me.sctlReadMessage.Controls.Add(Me.tlpSubject)
        resources.ApplyResources(Me.sctlReadMessage, "sctlReadMessage")
        Me.sctlReadMessage.Name = "sctlReadMessage"
        Me.sctlReadMessage.ReorderTabsEnabled = True
        Me.sctlReadMessage.SelectedTabIndex = -1
        Me.sctlReadMessage.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblAction, Me.btnApprove, Me.btnApproveDeputy, Me.btnDismiss, Me.btnPropertiesOfEntry, Me.btnNewMessage, Me.btnAnswer, Me.btnForward})
        '
        'tlpSubject
        '
        Me.tlpSubject.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpSubject, "tlpSubject")
        Me.tlpSubject.Controls.Add(Me.txtSubject, 2, 2)
        Me.tlpSubject.Controls.Add(Me.txtPerson, 2, 1)
        Me.tlpSubject.Controls.Add(Me.txtMessageValue, 0, 3)
        Me.tlpSubject.Controls.Add(Me.btnSendTo, 1, 1)
        Me.tlpSubject.Controls.Add(Me.lblSubject, 1, 2)
        Me.tlpSubject.Controls.Add(Me.btnSend, 0, 1)
        Me.tlpSubject.Name = "tlpSubject"
        '
        'txtSubject
        '
        resources.ApplyResources(Me.txtSubject, "txtSubject")
        '
        '
        '
        Me.txtSubject.Border.Class = "TextBoxBorder"
        Me.txtSubject.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSubject.Name = "txtSubject"
        '
        'txtPerson
        '
        resources.ApplyResources(Me.txtPerson, "txtPerson")
        '
        '
        '
        Me.txtPerson.Border.Class = "TextBoxBorder"
        Me.txtPerson.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.ReadOnly = True
        '
        'txtMessageValue
        '
        '
        '
        '
        Me.txtMessageValue.Border.Class = "TextBoxBorder"
        Me.txtMessageValue.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpSubject.SetColumnSpan(Me.txtMessageValue, 3)
        resources.ApplyResources(Me.txtMessageValue, "txtMessageValue")
        Me.txtMessageValue.Name = "txtMessageValue"
        '
        'btnSendTo
        '
        Me.btnSendTo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSendTo, "btnSendTo")
        Me.btnSendTo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSendTo.Name = "btnSendTo"
        Me.btnSendTo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblSubject
        '
        '
        '
        '
        Me.lblSubject.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblSubject, "lblSubject")
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'btnSend
        '
        Me.btnSend.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSend.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.Name = "btnSend"
        Me.tlpSubject.SetRowSpan(Me.btnSend, 2)
        Me.btnSend.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblAction
        '
        Me.lblAction.Name = "lblAction"
        resources.ApplyResources(Me.lblAction, "lblAction")
        '
        'btnApprove
        '
        Me.btnApprove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnApprove.Image = CType(resources.GetObject("btnApprove.Image"), System.Drawing.Image)
        Me.btnApprove.Name = "btnApprove"
        resources.ApplyResources(Me.btnApprove, "btnApprove")
        Me.btnApprove.Visible = False
        '
        'btnApproveDeputy
        '
        Me.btnApproveDeputy.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnApproveDeputy.Image = CType(resources.GetObject("btnApproveDeputy.Image"), System.Drawing.Image)
        Me.btnApproveDeputy.Name = "btnApproveDeputy"
        resources.ApplyResources(Me.btnApproveDeputy, "btnApproveDeputy")
        Me.btnApproveDeputy.Visible = False
        '
        'btnDismiss
        '
        Me.btnDismiss.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDismiss.Image = CType(resources.GetObject("btnDismiss.Image"), System.Drawing.Image)
        Me.btnDismiss.Name = "btnDismiss"
        resources.ApplyResources(Me.btnDismiss, "btnDismiss")
        '
        'btnPropertiesOfEntry
        '
        Me.btnPropertiesOfEntry.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPropertiesOfEntry.Image = CType(resources.GetObject("btnPropertiesOfEntry.Image"), System.Drawing.Image)
        Me.btnPropertiesOfEntry.Name = "btnPropertiesOfEntry"
        resources.ApplyResources(Me.btnPropertiesOfEntry, "btnPropertiesOfEntry")
        '
        'btnNewMessage
        '
        Me.btnNewMessage.BeginGroup = True
        Me.btnNewMessage.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnNewMessage.Name = "btnNewMessage"
        resources.ApplyResources(Me.btnNewMessage, "btnNewMessage")
        '
        'btnAnswer
        '
        Me.btnAnswer.Name = "btnAnswer"
        resources.ApplyResources(Me.btnAnswer, "btnAnswer")
        '
        'btnForward
        '
        Me.btnForward.Name = "btnForward"
        resources.ApplyResources(Me.btnForward, "btnForward")
        '
        'grpMessages
        '
        Me.grpMessages.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpMessages.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpMessages.Controls.Add(Me.tlpMessages)
        resources.ApplyResources(Me.grpMessages, "grpMessages")
        Me.grpMessages.Name = "grpMessages"
        '
        '
        '
        Me.grpMessages.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpMessages.Style.BackColorGradientAngle = 90
        Me.grpMessages.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpMessages.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMessages.Style.BorderBottomWidth = 1
        Me.grpMessages.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpMessages.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMessages.Style.BorderLeftWidth = 1
        Me.grpMessages.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMessages.Style.BorderRightWidth = 1
        Me.grpMessages.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpMessages.Style.BorderTopWidth = 1
        Me.grpMessages.Style.CornerDiameter = 4
        Me.grpMessages.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpMessages.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grpMessages.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grpMessages.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        '
        '
        '
        Me.grpMessages.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpMessages.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tlpGlobalMessageTable
        '
        resources.ApplyResources(Me.tlpGlobalMessageTable, "tlpGlobalMessageTable")
        Me.tlpGlobalMessageTable.Controls.Add(Me.flpUserInformationsButtons, 0, 1)
        Me.tlpGlobalMessageTable.Controls.Add(Me.grpMessages, 0, 0)
        Me.tlpGlobalMessageTable.Name = "tlpGlobalMessageTable"
        '
        'flpUserInformationsButtons
        '
        resources.ApplyResources(Me.flpUserInformationsButtons, "flpUserInformationsButtons")
        Me.flpUserInformationsButtons.BackColor = System.Drawing.Color.Transparent
        Me.flpUserInformationsButtons.Controls.Add(Me.btnPopUpOut)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnPopUpIn)
        Me.flpUserInformationsButtons.Controls.Add(Me.btnClose)
        Me.flpUserInformationsButtons.Name = "flpUserInformationsButtons"
        '
        'btnPopUpOut
        '
        Me.btnPopUpOut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpOut.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPopUpOut.Image = CType(resources.GetObject("btnPopUpOut.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpOut, "btnPopUpOut")
        Me.btnPopUpOut.Name = "btnPopUpOut"
        Me.btnPopUpOut.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnPopUpIn
        '
        Me.btnPopUpIn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPopUpIn.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPopUpIn.Image = CType(resources.GetObject("btnPopUpIn.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnPopUpIn, "btnPopUpIn")
        Me.btnPopUpIn.Name = "btnPopUpIn"
        Me.btnPopUpIn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'bgWorker
        '
        '
        'tmrLoad
        '
        Me.tmrLoad.Interval = 1000
        '
        'PanelMessages
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpGlobalMessageTable)
        Me.Name = "PanelMessages"
        Me.tlpMessages.ResumeLayout(False)
        CType(Me.tctlMessages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tctlMessages.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.tlpInBox.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.tlpOutBox.ResumeLayout(False)
        CType(Me.sctlReadMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sctlReadMessage.ResumeLayout(False)
        Me.tlpSubject.ResumeLayout(False)
        Me.grpMessages.ResumeLayout(False)
        Me.tlpGlobalMessageTable.ResumeLayout(False)
        Me.tlpGlobalMessageTable.PerformLayout()
        Me.flpUserInformationsButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpMessages As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tctlMessages As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tlpOutBox As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstOutBox As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colOutRecipient As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOutMessage As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOutReceived As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOutRead As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiOutbox As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tlpInBox As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstInBox As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colInSender As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInMessage As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInReceived As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInRead As System.Windows.Forms.ColumnHeader
    Friend WithEvents tiInbox As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents btnSelectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDelSelItems As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents sctlReadMessage As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents txtMessageValue As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblAction As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnApprove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDismiss As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPropertiesOfEntry As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAnswer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnForward As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnNewMessage As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents grpMessages As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents tlpGlobalMessageTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpUserInformationsButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tlpSubject As Urlaubsmanager4.DoubleBufferedTableLayoutPanel
    Friend WithEvents lblSubject As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnSendTo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtSubject As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPerson As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnSend As DevComponents.DotNetBar.ButtonX
    Friend WithEvents imglMail As System.Windows.Forms.ImageList
    Friend WithEvents btnPopUpOut As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPopUpIn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer
    Friend WithEvents btnApproveDeputy As DevComponents.DotNetBar.ButtonItem
End Class
