' Edits one calendar entry type and its list of custom fields. The caller sets CalType (and
' optionally ShowTypeProperties) before the form loads. Load builds a property tree whose rows
' host editor controls filled from _calType, then fills lstCustomFields from Program.UM4. Adding
' or editing a field opens FormUserDefinedField modally, and its onSaved event updates the list
' row through InitListView. Deleting calls UM4 at once, while Save writes the editors back into
' _calType, persists it, raises OnSave and then pushes every listed field to UM4.
Imports DevComponents.AdvTree
Imports EvroLor.Utils
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.AbsenceManagement
Public Class FormCustomFields
    ''' <summary>
    ''' The entry type being edited, shared by every method here; it must be assigned through
    ''' CalType before Load runs, because both InitInformations and LoadUserDefinedFields read it.
    ''' </summary>
    Private _calType As CalendarEntryType

    ''' <summary>
    ''' Replaced wholesale by LoadUserDefinedFields; saving reads the CustomField objects stored in
    ''' the list rows' Tag, not this list.
    ''' </summary>
    Dim udfList As New CustomFieldList

    ''' <summary>
    ''' Editors created once per form instance and hosted in tree cells by InitInformations;
    ''' SaveCalType reads their current values back.
    ''' </summary>
    Private txtAbsName As New TextBox
    Private txtShortName As New TextBox
    Private foreCol As New ExtendedColorPicker
    Private bgCol As New ExtendedColorPicker
#Region "Informations"
    ''' <summary>
    ''' Each switch maps to one Boolean of _calType and the combo to CollisionTypeX;
    ''' InitInformations loads them and SaveCalType reads them back.
    ''' </summary>
    Dim sbtnCalEntry As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim sbtnEmailNotification As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim sbtnScheduleMode As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim sbtnStatus As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim sbtnOOF As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim sbtnMultipleApproval As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim sbtnTaAccess As New DevComponents.DotNetBar.Controls.SwitchButton
    Dim cboCollision As New DevComponents.DotNetBar.Controls.ComboBoxEx
#End Region

    ''' <summary>
    ''' The tree is built before the custom field list is loaded, and the window title shows the
    ''' type name as it was on load.
    ''' </summary>
    Private Sub FormCustomFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitInformations()
        LoadUserDefinedFields()

        Me.Text = _calType.AbsName

        ' ShowTypeProperties is read only here, so it must be set before the form is shown; hiding
        ' the panel does not stop SaveCalType from writing the editors' (unchanged) values back.
        If Not ShowTypeProperties Then
            stInformations.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Raised by SaveCalType after the type has been passed to UM4, before the custom fields are
    ''' saved.
    ''' </summary>
    Public Event OnSave()

    ''' <summary>
    ''' Clears the tree and adds one Node per property, each with a label cell and a value cell that
    ''' either hosts an editor control or, for the absence class, holds plain text; ImageIndex picks
    ''' the row icon from the tree's image list.
    ''' </summary>
    Private Sub InitInformations()

        tvAbsenceProperties.Nodes.Clear()

        Dim nodTemp As New Node
        Dim colTemp As New DevComponents.AdvTree.Cell
 
        ' Caps every hosted control at 70 x 17 pixels so it fits inside a single tree row.
        Dim nHeight As Integer = 17
        Dim nWidth As Integer = 70

        foreCol.MaximumSize = New Size(nWidth, nHeight)
        bgCol.MaximumSize = New Size(nWidth, nHeight)
        sbtnCalEntry.MaximumSize = New Size(nWidth, nHeight)
        sbtnEmailNotification.MaximumSize = New Size(nWidth, nHeight)
        sbtnScheduleMode.MaximumSize = New Size(nWidth, nHeight)
        sbtnStatus.MaximumSize = New Size(nWidth, nHeight)
        sbtnOOF.MaximumSize = New Size(nWidth, nHeight)
        sbtnMultipleApproval.MaximumSize = New Size(nWidth, nHeight)
        sbtnTaAccess.MaximumSize = New Size(nWidth, nHeight)

        ' The three items are added in a fixed order (OFF, WARNING, CRITICAL) that the Select Case
        ' below relies on for indexes 0 to 2; all share ID 0, so only the Tag string tells them
        ' apart.
        Dim oItem As ExtendetComboboxItem = New ExtendetComboboxItem

        oItem.Text = My.Resources.WORD_OFF
        oItem.ID = 0
        oItem.Tag = "OFF"
        cboCollision.Items.Add(oItem)
        oItem = New ExtendetComboboxItem
        oItem.Text = My.Resources.WORD_WarnOnly
        oItem.ID = 0
        oItem.Tag = "WARNING"
        cboCollision.Items.Add(oItem)
        oItem = New ExtendetComboboxItem
        oItem.Text = My.Resources.WORD_Critical
        oItem.ID = 0
        oItem.Tag = "CRITICAL"
        cboCollision.Items.Add(oItem)
        ' Default selection; it stays on OFF when CollisionTypeX matches none of the three Case
        ' strings.
        cboCollision.SelectedIndex = 0

        sbtnCalEntry.OnText = My.Resources.WORD_Yes
        sbtnCalEntry.OffText = My.Resources.WORD_No

        sbtnEmailNotification.OnText = My.Resources.WORD_Yes
        sbtnEmailNotification.OffText = My.Resources.WORD_No

        sbtnScheduleMode.OnText = My.Resources.WORD_Yes
        sbtnScheduleMode.OffText = My.Resources.WORD_No

        sbtnStatus.OnText = My.Resources.WORD_Yes
        sbtnStatus.OffText = My.Resources.WORD_No

        sbtnOOF.OnText = My.Resources.WORD_Yes
        sbtnOOF.OffText = My.Resources.WORD_No

        sbtnMultipleApproval.OnText = My.Resources.WORD_Yes
        sbtnMultipleApproval.OffText = My.Resources.WORD_No

        sbtnTaAccess.OnText = My.Resources.WORD_Yes
        sbtnTaAccess.OffText = My.Resources.WORD_No

        ' Suspends repainting while the rows are added; EndUpdate at the end of the method redraws
        ' once.
        tvAbsenceProperties.BeginUpdate()

        'Name
        txtAbsName.Text = _calType.AbsName

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_Name))
        nodTemp.ImageIndex = 0

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = txtAbsName

        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'Identificationcode
        txtShortName.Text = _calType.ShortName

        nodTemp = New Node
        nodTemp.ImageIndex = 0

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_IdentificationCode))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = txtShortName

        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        '  Textcolor
        foreCol.cpColor.SelectedColor = Color.FromArgb(_calType.ForeColor)

        nodTemp = New Node
        nodTemp.ImageIndex = 1

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_TextColor))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = foreCol
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)


        '   BackColor 
        bgCol.cpColor.SelectedColor = Color.FromArgb(_calType.BackColor)

        nodTemp = New Node
        nodTemp.ImageIndex = 1

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_BackgroundColor))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = bgCol
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'ExchangeEntry    
        sbtnCalEntry.Value = _calType.DoExchangeEntry
        sbtnCalEntry.Anchor = AnchorStyles.Left

        nodTemp = New Node
        nodTemp.ImageIndex = 3

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_MSExchangeEntry))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnCalEntry
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'EMAILNOTIFICATION
        sbtnEmailNotification.Value = _calType.SendEmail
        sbtnEmailNotification.Anchor = AnchorStyles.Left

        nodTemp = New Node
        nodTemp.ImageIndex = 2

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_NotifyUserViaEmail))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnEmailNotification
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'ABSENCECLASS
        nodTemp = New Node
        ' Shown as read-only text with no hosted control; SaveCalType never writes ClassLabel
        ' back.
        nodTemp.ImageIndex = 4
        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_AbsenceClass))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.Text = _calType.ClassLabel
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'SCHEDULEMODEONAPPLICATION
        sbtnScheduleMode.Value = _calType.PlanMode
        sbtnScheduleMode.Anchor = AnchorStyles.Left

        nodTemp = New Node
        nodTemp.ImageIndex = 5

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_SchedulemodeOnApplication))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnScheduleMode
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'STATUS
        sbtnStatus.Value = _calType.Visible
        sbtnStatus.Anchor = AnchorStyles.Left

        nodTemp = New Node
        nodTemp.ImageIndex = 7

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_Status))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnStatus
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'OOF
        sbtnOOF.Value = _calType.OutOfOfficeMail
        sbtnOOF.Anchor = AnchorStyles.Left

        nodTemp = New Node
        nodTemp.ImageIndex = 6

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_OOF))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnOOF
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'MULTIPLEAPPROVAL
        sbtnMultipleApproval.Value = _calType.MultipleApproval
        sbtnMultipleApproval.Anchor = AnchorStyles.Left

        nodTemp = New Node

        nodTemp.ImageIndex = 7

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_MultipleApproval))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnMultipleApproval
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        sbtnTaAccess.Value = _calType.FullAssistantRights
        sbtnTaAccess.Anchor = AnchorStyles.Left

        'FULLACCESSFORTA
        nodTemp = New Node

        nodTemp.ImageIndex = 7

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_FullAccessForTA))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = sbtnTaAccess
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        'COLISSIONTYPE
        Select Case _calType.CollisionTypeX
            ' Maps the stored string to the combo index matching the item order built above, e.g.
            ' "WARNING" selects index 1.
            Case "OFF"

                cboCollision.SelectedIndex = 0

            Case "WARNING"

                cboCollision.SelectedIndex = 1

            Case "CRITICAL"

                cboCollision.SelectedIndex = 2

        End Select

        cboCollision.Anchor = AnchorStyles.Left

        nodTemp = New Node

        nodTemp.ImageIndex = 7

        nodTemp.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.WORD_CollisionDetection))

        colTemp = New DevComponents.AdvTree.Cell
        colTemp.HostedControl = cboCollision
        nodTemp.Cells.Add(colTemp)

        tvAbsenceProperties.Nodes.Add(nodTemp)

        tvAbsenceProperties.EndUpdate()

    End Sub

    ''' <summary>
    ''' Copies every editor back into _calType, persists it through UM4, then notifies listeners;
    ''' the cast of SelectedItem relies on InitInformations always leaving an index from 0 to 2
    ''' selected.
    ''' </summary>
    Private Sub SaveCalType()

        _calType.AbsName = txtAbsName.Text
        _calType.ShortName = txtShortName.Text
        _calType.ForeColor = foreCol.cpColor.SelectedColor.ToArgb()
        _calType.BackColor = bgCol.cpColor.SelectedColor.ToArgb()

        _calType.DoExchangeEntry = sbtnCalEntry.Value
        _calType.SendEmail = sbtnEmailNotification.Value
        _calType.PlanMode = sbtnScheduleMode.Value
        _calType.Visible = sbtnStatus.Value
        _calType.OutOfOfficeMail = sbtnOOF.Value
        _calType.MultipleApproval = sbtnMultipleApproval.Value
        _calType.FullAssistantRights = sbtnTaAccess.Value
 
        ' Stores the selected item's Tag, so the same strings the Select Case in InitInformations
        ' matches are written back.
        _calType.CollisionTypeX = CStr(DirectCast(cboCollision.SelectedItem, ExtendetComboboxItem).Tag)

        Program.UM4.SetCalendarEntryType(_calType)

        RaiseEvent OnSave()

    End Sub

    ''' <summary>
    ''' Passes every CustomField held in the list rows to UM4, whether or not it changed since
    ''' loading.
    ''' </summary>
    Private Sub SaveCustomField()


        If lstCustomFields.Items.Count > 0 Then

            For Each it As ListViewItem In lstCustomFields.Items
                Program.UM4.SetCustomField(it.Tag)
            Next

        End If

    End Sub

    ''' <summary>
    ''' LiIndex -1 marks a new field; when the dialog raises onSaved, InitListView appends a row for
    ''' it, and the row's Tag is later pushed by SaveCustomField on Save.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim fuf As New FormUserDefinedField

        fuf.LiIndex = -1
        fuf.CalendarEntryType = _calType
        ' ShowDialog is modal, so the handler runs while this form's list is unchanged, and the
        ' dialog is disposed right after it closes.
        AddHandler fuf.onSaved, AddressOf InitListView

        fuf.ShowDialog()
        fuf.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as btnEdit_Click, started by double-clicking a row.
    ''' </summary>
    Private Sub lstCustomFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCustomFields.DoubleClick

        If lstCustomFields.SelectedItems.Count > 0 Then

            Dim fuf As New FormUserDefinedField

            ' The row index is passed so that InitListView can replace exactly this row when the
            ' dialog saves.
            fuf.LiIndex = lstCustomFields.SelectedItems(0).Index
            fuf.CalendarEntryType = _calType
            fuf.UserDefinedField = lstCustomFields.SelectedItems(0).Tag()
            AddHandler fuf.onSaved, AddressOf InitListView

            fuf.ShowDialog()
            fuf.Dispose()

        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If lstCustomFields.SelectedItems.Count > 0 Then

            Dim fuf As New FormUserDefinedField

            fuf.LiIndex = lstCustomFields.SelectedItems(0).Index
            fuf.CalendarEntryType = _calType
            fuf.UserDefinedField = lstCustomFields.SelectedItems(0).Tag()
            AddHandler fuf.onSaved, AddressOf InitListView

            fuf.ShowDialog()
            fuf.Dispose()

        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        DeleteCustomFields()

    End Sub

    ''' <summary>
    ''' Collects the selected rows' fields into a local list (shadowing the field udfList), then
    ''' asks UM4 to delete each one.
    ''' </summary>
    Private Sub DeleteCustomFields()

        Dim udfList As New CustomFieldList


        For Each it As ListViewItem In lstCustomFields.SelectedItems

            udfList.Add(it.Tag)

        Next

        Dim blDeleteMade As Boolean = False

        For Each udf As CustomField In udfList
            ' Or evaluates both operands, so every delete is still attempted after an earlier one
            ' has succeeded; the flag ends True if any call reported success.
            blDeleteMade = blDeleteMade Or Program.UM4.DeleteCustomFields(udf)
        Next

        If blDeleteMade Then

            ' Rebuilds the list from UM4, so any row state held only in the list (added or edited
            ' since the last save) is replaced by what UM4 returns.
            LoadUserDefinedFields()

        End If

    End Sub

    ''' <summary>
    ''' Fetches the type's fields from UM4 and rebuilds the list, with ClassDisplayName in the first
    ''' column, Name in the second, and the CustomField itself in Tag for later saving or editing.
    ''' </summary>
    Private Sub LoadUserDefinedFields()

        udfList.Clear()
        udfList = Program.UM4.GetUserDefinedFields(_calType)

        Dim lvi As New ListViewItem
        lstCustomFields.Items.Clear()

        lstCustomFields.BeginUpdate()

        For Each udf As CustomField In udfList

            lvi = New ListViewItem
            lvi.Tag = udf

            lvi.Text = udf.ClassDisplayName
            lvi.SubItems.Add(udf.Name)

            lstCustomFields.Items.Add(lvi)

        Next

        lstCustomFields.EndUpdate()

    End Sub

    ''' <summary>
    ''' Handler for FormUserDefinedField.onSaved: index -1 appends a new row, otherwise the row
    ''' whose Index equals _index gets the new Tag, text and Name sub-item; an index with no
    ''' matching row changes nothing.
    ''' </summary>
    Private Sub InitListView(ByVal udf As CustomField, ByVal _index As Integer)

        lstCustomFields.BeginUpdate()
        If _index = -1 Then
            Dim _lvi As New ListViewItem
            _lvi.Tag = udf
            _lvi.Text = udf.ClassDisplayName
            _lvi.SubItems.Add(udf.Name)
            lstCustomFields.Items.Add(_lvi)
        Else
            For Each _li As ListViewItem In lstCustomFields.Items
                If _li.Index = _index Then
                    _li.Tag = udf
                    _li.Text = udf.ClassDisplayName
                    ' SubItems(1) exists because every row is created with one added sub-item, in
                    ' both LoadUserDefinedFields and the branch above.
                    _li.SubItems.Item(1).Text = udf.Name
                End If
            Next
        End If
        lstCustomFields.EndUpdate()

    End Sub

    ''' <summary>
    ''' Must be set before the form loads; SaveCalType writes into this same object before passing
    ''' it to UM4.
    ''' </summary>
    Public Property CalType() As CalendarEntryType
        Get
            Return _calType
        End Get
        Set(ByVal value As CalendarEntryType)
            _calType = value
        End Set
    End Property

    ''' <summary>
    ''' Closes without calling UM4, but deletions already made through btnDelete remain in effect.
    ''' </summary>
    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The type is saved before the custom fields, so OnSave listeners run before SetCustomField is
    ''' called for the rows.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        SaveCalType()
        SaveCustomField()
        Me.Close()

    End Sub

    Private Sub lstCustomFields_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

    End Sub

    ''' <summary>
    ''' Defaults to True, so the property panel is shown unless the caller turns it off before
    ''' loading.
    ''' </summary>
    Private _ShowTypeProperties As Boolean = True
    Public Property ShowTypeProperties() As Boolean
        Get
            Return _ShowTypeProperties
        End Get
        Set(ByVal value As Boolean)
            _ShowTypeProperties = value
        End Set
    End Property
End Class
