' Edits one date list shown as a datebar: its name, background and text colour, and its date
' ranges. On load the list's fields fill the controls, and InitList shows its ranges. A separate
' FormEditDatebar dialog adds or changes single ranges and passes the list back through
' DateModified, which redraws the list view. Save checks the name, writes the name and colours
' back into the same object, raises Saved and closes. Cancel only closes.
Imports EvroLor.Utils

Public Class FormSetDatebar
#Region "Rausgeben der fertigen Liste"
    ''' <summary>
    ''' Carries the edited list together with the name it had when the form opened, so a receiver
    ''' can still find the entry after a rename.
    ''' </summary>
    Public Event Saved(ByVal dList As Datelist, ByVal originalName As String)
#End Region
#Region "Variablen"
#Region "Private"

    Private _editDateList As Datelist

#End Region
#End Region
#Region "Eigenschaften"
    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it directly and would fail on
    ''' Nothing.
    ''' </summary>
    Public Property EditDateList() As Datelist
        Get
            Return _editDateList
        End Get
        Set(ByVal value As Datelist)
            _editDateList = value
        End Set
    End Property
#End Region
#Region "Events"
#Region "FEIERTAGS frmFeiertage"

    Private Sub FormSetDatebar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitList()
        Me.txtDateBarName.Text = Me._editDateList.DateListName

        ' Colours are stored as ARGB integers; FromArgb here and ToArgb in btnSave_Click convert
        ' them back and forth without loss.
        Me.cpBGColour.SelectedColor = Color.FromArgb(Me._editDateList.BackColor)
        Me.cpTextColour.SelectedColor = Color.FromArgb(Me._editDateList.ForeColor)

        Me.lblPreview.Text = Me.txtDateBarName.Text
        Me.lblPreview.BackColor = Me.cpBGColour.SelectedColor
        Me.lblPreview.ForeColor = Me.cpTextColour.SelectedColor
    End Sub

    ''' <summary>
    ''' Rebuilds the view from Ranges: the start date's Name is the row text, the short start and
    ''' end dates are subitems, and Tag keeps the range for the edit and delete handlers.
    ''' </summary>
    Private Sub InitList()

        Me.lstDateBarItems.Items.Clear()
        Dim lvi As New ListViewItem

        For Each it As CalendarDateRange In Me._editDateList.Ranges

            lvi = New ListViewItem(it.StartDate.Name)
            lvi.SubItems.Add(it.StartDate.DateValue.ToShortDateString)
            lvi.SubItems.Add(it.EndDate.DateValue.ToShortDateString)
            lvi.Tag = it

            Me.lstDateBarItems.Items.Add(lvi)
        Next

    End Sub

    Private Sub btnNewDateBarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewDateBarItem.Click
        Dim dlg As New FormEditDatebar
        dlg.DateLst = Me._editDateList
        AddHandler dlg.Saved, AddressOf DateModified
        dlg.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same as creating a new entry, except that the first selected row's range is passed as the
    ''' one to edit.
    ''' </summary>
    Private Sub btnEditDateBarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDateBarItem.Click
        If Me.lstDateBarItems.SelectedItems.Count > 0 Then

            Dim dlg As New FormEditDatebar
            dlg.DateLst = Me._editDateList
            dlg.OriginalCalendarDateRange = Me.lstDateBarItems.SelectedItems(0).Tag
            AddHandler dlg.Saved, AddressOf DateModified
            dlg.ShowDialog()
        End If
    End Sub

    Private Sub btnDeleteDateBarItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDateBarItem.Click
        If MessageBox.Show(My.Resources.MSG_Confirm_DatebarEntriesDelete, Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            For Each item As ListViewItem In Me.lstDateBarItems.SelectedItems
                ' For each selected row, removes every date from start to end inclusive. For
                ' example, a range from 1 to 3 March removes 1, 2 and 3 March. This changes the
                ' list at once, even if the form is later cancelled.
                Me.EditDateList.Dates.RemoveAll(Function(cd As EvroLor.Utils.CalendarDate) cd.DateValue >= CType(item.Tag, CalendarDateRange).StartDate.DateValue AndAlso cd.DateValue <= CType(item.Tag, CalendarDateRange).EndDate.DateValue)
            Next
            InitList()
        End If
    End Sub

    Private Sub lstDateBarItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDateBarItems.DoubleClick
        If Me.lstDateBarItems.SelectedItems.Count > 0 Then

            Dim dlg As New FormEditDatebar
            dlg.DateLst = Me._editDateList
            dlg.OriginalCalendarDateRange = Me.lstDateBarItems.SelectedItems(0).Tag
            AddHandler dlg.Saved, AddressOf DateModified
            dlg.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Edit and delete need a selection, so they are enabled only while at least one row is
    ''' selected.
    ''' </summary>
    Private Sub lstDateBarItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDateBarItems.SelectedIndexChanged
        If Me.lstDateBarItems.SelectedItems.Count > 0 Then
            Me.btnEditDateBarItem.Enabled = True
            Me.btnDeleteDateBarItem.Enabled = True
        Else
            Me.btnEditDateBarItem.Enabled = False
            Me.btnDeleteDateBarItem.Enabled = False
        End If
    End Sub

#End Region
#Region "BUTTONS"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' An empty or whitespace-only name stops the save and marks the textbox red; typing in it
        ' clears the mark again.
        If String.IsNullOrWhiteSpace(Me.txtDateBarName.Text) Then
            HighlighterDateBar.SetHighlightColor(txtDateBarName, DevComponents.DotNetBar.Validator.eHighlightColor.Red)
            Exit Sub
        End If

        ' Read before overwriting, so the event can report the previous name.
        Dim originalName As String
        originalName = Me._editDateList.DateListName

        'Datenübertragung
        Me._editDateList.DateListType = DateListType.Datebar
        Me._editDateList.DateListName = Me.txtDateBarName.Text
        Me._editDateList.BackColor = Me.cpBGColour.SelectedColor.ToArgb
        Me._editDateList.ForeColor = Me.cpTextColour.SelectedColor.ToArgb

        RaiseEvent Saved(Me._editDateList, originalName)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Handler for the child dialog's Saved event; it takes the returned list and redraws the rows.
    ''' </summary>
    Private Sub DateModified(ByVal dList As Datelist)
        Me._editDateList = dList
        InitList()
    End Sub

#End Region
#Region "Textfelder"

    ''' <summary>
    ''' Besides clearing the red mark, mirrors the name into the preview label, as the colour
    ''' pickers below do for the colours.
    ''' </summary>
    Private Sub txtDateBarName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateBarName.TextChanged
        HighlighterDateBar.SetHighlightColor(txtDateBarName, DevComponents.DotNetBar.Validator.eHighlightColor.None)
        Me.lblPreview.Text = Me.txtDateBarName.Text
    End Sub

    Private Sub cpBGColour_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cpBGColour.SelectedColorChanged
        Me.lblPreview.BackColor = Me.cpBGColour.SelectedColor
    End Sub

    Private Sub cpTextColour_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cpTextColour.SelectedColorChanged
        Me.lblPreview.ForeColor = Me.cpTextColour.SelectedColor
    End Sub

#End Region
#End Region
 
End Class
