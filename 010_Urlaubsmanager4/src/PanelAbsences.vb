' Shows the calendar entry types as coloured rows in a list with their class label and three
' Enabled/Disabled flags, and lets the user create, edit and delete them. On load the types are
' fetched through UM4.GetCalendarEntryTypes into _calendarEntryTypes, and
' RefreshCalendarEntryTypes rebuilds the list from that field. Each row keeps its
' CalendarEntryType in Tag, which the delete, edit and selection handlers read back. Edits run in
' a separate FormEntryTypeManagement whose TypeSaved event triggers a refetch, rebuild and
' OnChange. The popped-up state is persisted in My.Settings and reported through IPopUpAblePanel;
' the pop buttons toggle it and raise PanelPopIn or PanelPopOut, and the close paths raise
' OnClose.
Imports EvroLor.Utils

Public Class PanelAbsences
    Inherits UserControl
    Implements IPopUpAblePanel

    ''' <summary>
    ''' Every shown raise passes False for refresh; poppedOut carries the current _poppedupvalue.
    ''' </summary>
    Public Event OnClose(ByVal refresh As Boolean, ByVal poppedOut As Boolean)
    Public Event OnChange()
    Dim _calendarEntryTypes As New CalendarEntryTypeList
    ''' <summary>
    ''' Mirrors the saved UM4_UI_PopUp_Absences setting; while True, the Close button closes the
    ''' hosting form instead of raising OnClose.
    ''' </summary>
    Dim _poppedupvalue As Boolean
    ''' <summary>
    ''' Set by the host through Opened and cleared by every close path below.
    ''' </summary>
    Dim _openedvalue As Boolean = False

    Private Sub Absences_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Double buffering limits flicker when the coloured rows repaint.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()

        _poppedupvalue = My.Settings.UM4_UI_PopUp_Absences
        btnPopUpIn.Visible = _poppedupvalue
        btnPopUpOut.Visible = Not _poppedupvalue

        _calendarEntryTypes = UM4.GetCalendarEntryTypes()

        RefreshCalendarEntryTypes()

        ' Selecting the first row fires SelectedIndexChanged, which enables the Edit button.
        If lstvAbsences.Items.Count > 0 Then lstvAbsences.SelectedIndices.Add(0)

    End Sub

    ''' <summary>
    ''' Clears and refills the list from _calendarEntryTypes, skipping types whose VisibleInApp is
    ''' False, so callers must refresh that field first.
    ''' </summary>
    Private Sub RefreshCalendarEntryTypes()
        Dim lvi As ListViewItem
        Dim strGenerelleBerechtigung As String = My.Resources.WORD_Disabled
        Dim strExchange As String = My.Resources.WORD_Disabled
        Dim strOoO As String = My.Resources.WORD_Disabled

        lstvAbsences.Items.Clear()

        For Each _calendar_entry_type As CalendarEntryType In _calendarEntryTypes
            If _calendar_entry_type.VisibleInApp Then
                ' Resetting the flags for each type stops an Enabled value from the previous type
                ' carrying over.
                strGenerelleBerechtigung = My.Resources.WORD_Disabled
                strExchange = My.Resources.WORD_Disabled
                strOoO = My.Resources.WORD_Disabled

                lvi = New ListViewItem
                lvi.Text = _calendar_entry_type.AbsName
                lvi.Tag = _calendar_entry_type
                ' The stored Integer is read as packed ARGB, so &HFFFF0000 gives opaque red.
                lvi.BackColor = Color.FromArgb(_calendar_entry_type.BackColor)
                lvi.ForeColor = Color.FromArgb(_calendar_entry_type.ForeColor)
                lvi.SubItems.Add(_calendar_entry_type.ClassLabel)

                If _calendar_entry_type.Visible Then strGenerelleBerechtigung = My.Resources.WORD_Enabled
                If _calendar_entry_type.DoExchangeEntry Then strExchange = My.Resources.WORD_Enabled
                If _calendar_entry_type.OutOfOfficeMail Then strOoO = My.Resources.WORD_Enabled

                lvi.SubItems.Add(strGenerelleBerechtigung)
                lvi.SubItems.Add(strExchange)
                lvi.SubItems.Add(strOoO)

                ' SubItems includes the item's own text at index 0, so every column gets the
                ' type's colours.
                For Each lvsi As ListViewItem.ListViewSubItem In lvi.SubItems
                    lvsi.BackColor = Color.FromArgb(_calendar_entry_type.BackColor)
                    lvsi.ForeColor = Color.FromArgb(_calendar_entry_type.ForeColor)
                Next

                lstvAbsences.Items.Add(lvi)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Alternates the row backgrounds, starting with white and then light yellow, and copies each
    ''' row's colour to its sub-items.
    ''' </summary>
    Private Sub Colorize()
        Dim dimido As Boolean = False

        For Each l_vi As ListViewItem In lstvAbsences.Items
            If dimido Then
                l_vi.BackColor = Color.FromArgb(255, 255, 192)
            Else
                l_vi.BackColor = Color.White
            End If

            For i As Integer = 0 To l_vi.SubItems.Count - 1
                l_vi.SubItems(i).BackColor = l_vi.BackColor
            Next

            dimido = Not dimido
        Next
    End Sub

    Private Sub lstvAbsences_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvAbsences.SelectedIndexChanged
        If lstvAbsences.SelectedItems.Count > 0 Then
            btnEditAbsence.Enabled = True
        Else
            btnEditAbsence.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        _openedvalue = False

        ' When popped up, only the hosting form is closed; no setting is saved and OnClose is not
        ' raised here.
        If _poppedupvalue Then
            FindForm.Close()
        Else
            My.Settings.UM4_UI_PopUp_Absences = _poppedupvalue
            My.Settings.Save()
            RaiseEvent OnClose(False, _poppedupvalue)
        End If
    End Sub

    ''' <summary>
    ''' Saves the popped-up state and raises OnClose, the same steps as CloseThis.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        My.Settings.UM4_UI_PopUp_Absences = _poppedupvalue
        My.Settings.Save()

        _openedvalue = False
        RaiseEvent OnClose(False, _poppedupvalue)
    End Sub

    Private Sub btnNewAbsence_Click(sender As Object, e As EventArgs) Handles btnNewAbsence.Click
        ' The editor opens without a parent, so the panel stays usable; ReloadAfterTypeEdit runs
        ' when it saves.
        Dim form As New FormEntryTypeManagement
        AddHandler form.TypeSaved, AddressOf ReloadAfterTypeEdit
        form.Show()
    End Sub

    Private Sub btnDeleteAbsence_Click(sender As Object, e As EventArgs) Handles btnDeleteAbsence.Click
        If lstvAbsences.SelectedItems.Count = 0 Then Exit Sub

        ' Deletion goes ahead unless the user answers No.
        If MessageBox.Show(String.Format(My.Resources.MSG_CalendarEntryTypeDeletion, CType(lstvAbsences.SelectedItems(0).Tag, CalendarEntryType).AbsName), String.Empty, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.No Then
            If UM4.DeleteCalendarEntryType(CType(lstvAbsences.SelectedItems(0).Tag, CalendarEntryType)) Then
                ' The row is removed directly instead of rebuilding the list, and the list is
                ' refetched so the field matches the stored types.
                lstvAbsences.Items.Remove(lstvAbsences.SelectedItems(0))
                _calendarEntryTypes = UM4.GetCalendarEntryTypes()

                If lstvAbsences.Items.Count > 0 Then lstvAbsences.Items(0).Selected = True
            End If

            ' Raised after a confirmed deletion even when DeleteCalendarEntryType returns False.
            RaiseEvent OnChange()
        End If
    End Sub

    Public Property CalendarEntryTypes() As CalendarEntryTypeList
        Get
            Return _calendarEntryTypes
        End Get
        Set(value As CalendarEntryTypeList)
            _calendarEntryTypes = value
        End Set
    End Property

    ''' <summary>
    ''' Each selection change puts the type's own colours back on the affected row.
    ''' </summary>
    Private Sub lstvAbsences_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lstvAbsences.ItemSelectionChanged
        With CType(e.Item.Tag, CalendarEntryType)
            e.Item.BackColor = Color.FromArgb(.BackColor)
            e.Item.ForeColor = Color.FromArgb(.ForeColor)
        End With
    End Sub

    Private Sub btnPopUpIn_Click(sender As Object, e As EventArgs) Handles btnPopUpIn.Click
        ' btnPopUpIn is only visible while popped up, so this flips True to False, and the hosting
        ' form is closed before PanelPopIn is raised.
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_Absences = _poppedupvalue
        My.Settings.Save()

        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = True
        FindForm.Close()
        RaiseEvent PanelPopIn(Me)
    End Sub

    Private Sub btnPopUpOut_Click(sender As Object, e As EventArgs) Handles btnPopUpOut.Click
        ' btnPopUpOut is only visible while docked, so this flips False to True before PanelPopOut
        ' is raised.
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_Absences = _poppedupvalue
        My.Settings.Save()

        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False
        RaiseEvent PanelPopOut(Me)
    End Sub

    ''' <summary>
    ''' Host-facing close: saves the popped-up state, clears Opened and raises OnClose.
    ''' </summary>
    Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis
        My.Settings.UM4_UI_PopUp_Absences = _poppedupvalue
        My.Settings.Save()
        _openedvalue = False
        RaiseEvent OnClose(False, _poppedupvalue)
    End Sub

    Public ReadOnly Property PoppedUp As Boolean Implements IPopUpAblePanel.PoppedUp
        Get
            Return _poppedupvalue
        End Get
    End Property

    Public Property Opened As Boolean Implements IPopUpAblePanel.Opened
        Get
            Return _openedvalue
        End Get
        Set(value As Boolean)
            _openedvalue = value
        End Set
    End Property

    Public Event PanelPopOut(ByVal Me_content As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopOut
    Public Event PanelPopIn(ByVal Me_content As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopIn

    Private Sub lstvAbsences_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstvAbsences.ColumnClick
        ' The order cycles for the whole list, not per column: after an ascending sort on one
        ' column, clicking another column sorts it descending.
        Select Case lstvAbsences.Sorting
            Case SortOrder.None
                lstvAbsences.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstvAbsences.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstvAbsences.Sorting = SortOrder.Ascending
        End Select

        ' A new comparer is built on every click for the clicked column index and the new order.
        lstvAbsences.ListViewItemSorter = New ListViewItemComparer(e.Column, lstvAbsences.Sorting)

    End Sub

    Private Sub lstvAbsences_DoubleClick(sender As Object, e As EventArgs) Handles lstvAbsences.DoubleClick
        If lstvAbsences.SelectedItems.Count = 0 Then Exit Sub

        ' Opens the editor preloaded with the selected type; with nothing selected it does
        ' nothing.
        Dim form As New FormEntryTypeManagement
        form.EntryType = CType(lstvAbsences.SelectedItems(0).Tag, CalendarEntryType)
        AddHandler form.TypeSaved, AddressOf ReloadAfterTypeEdit
        form.Show()
    End Sub

    ''' <summary>
    ''' Refetches and rebuilds the list, then reselects the row whose type has the given ID; if the
    ''' saved type is hidden by VisibleInApp, no row is selected.
    ''' </summary>
    Private Sub ReloadAfterTypeEdit(editedID As Integer)
        _calendarEntryTypes = UM4.GetCalendarEntryTypes()
        RefreshCalendarEntryTypes()
        For Each lvi As ListViewItem In lstvAbsences.Items
            If CType(lvi.Tag, CalendarEntryType).ID = editedID Then
                lvi.Selected = True
                Exit For
            End If
        Next

        RaiseEvent OnChange()
    End Sub

    ''' <summary>
    ''' Same refetch and rebuild as ReloadAfterTypeEdit, but without reselecting a row or raising
    ''' OnChange.
    ''' </summary>
    Private Sub RefreshOnSave()
        _calendarEntryTypes = UM4.GetCalendarEntryTypes()
        RefreshCalendarEntryTypes()
    End Sub

    Private Sub btnEditAbsence_Click(sender As Object, e As EventArgs) Handles btnEditAbsence.Click
        ' Editing reuses the double-click path, so both act on the first selected row.
        lstvAbsences_DoubleClick(sender, e)
    End Sub
End Class
