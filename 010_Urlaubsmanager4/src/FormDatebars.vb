' Edits the user-defined date lists ("datebars") and their assignment to organisational units,
' then stores the changes through Program.UM4. lstLeft shows the lists not assigned to the
' selected unit and lstRight shows the assigned ones. Moving items between the two views also
' updates that unit's Datelists collection. _dateLists holds every list in memory; deletions only
' move lists into _dateListsToDelete, and nothing is written until btnSave_Click deletes, stores,
' relinks and raises RefreshDateLists so the owner reloads its planning data.
Imports DevComponents.DotNetBar, System.IO
Imports log4net, EvroLor.Utils, DevComponents.DotNetBar.Controls, EvroLor.UserManagement

Public Class FormDatebars

  ''' <summary>
  ''' get or set Boolean whether a refresh of the data in the Planungs-Calendar has to be executed. (default = false)
  ''' </summary>
  ''' <value>True if requested, else false</value>
  ''' <returns>RefreshRequested</returns>
  ''' <remarks></remarks>
  Public Property RefreshRequested() As Boolean = False

  ''' <summary>
  ''' Every date list known to the form. LoadDates fills lstLeft from it, and save stores each entry
  ''' that is not marked for deletion; new, imported and downloaded lists are added here.
  ''' </summary>
  Private _dateLists As New DateListCollection
  ''' <summary>
  ''' Lists the user removed, kept until save. IsMarkedForDeletion consults them so removed lists
  ''' are neither stored, linked, nor shown as assigned when the views are rebuilt.
  ''' </summary>
  Private _dateListsToDelete As New DateListCollection

  ''' <summary>
  ''' Target of the edit button: the list last selected in either view, reset to Nothing once
  ''' neither view has a selection.
  ''' </summary>
  Private _selectedDateBarList As Datelist

  ''' <summary>
  ''' Event definition if refresh of data has to be executed
  ''' </summary>
  ''' <remarks></remarks>
  Public Event RefreshDateLists()

  ''' <summary>
  ''' The event is raised only when RefreshRequested is true. btnSave_Click raises it itself and
  ''' then clears the flag, so closing after a save does not raise it a second time.
  ''' </summary>
  Private Sub FormDatebars_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    'Datenaktualisierung der der Planung nur bei Bedarf: Datebar angelegt, kopiert, geändert oder gelöscht
    If Me.RefreshRequested Then
      Me.Cursor = Cursors.WaitCursor
      RaiseEvent RefreshDateLists()
      Me.Cursor = Cursors.Default
    End If
  End Sub

  Private Sub FormDatebars_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Without the datebar administration authorisation the unit tree, the button panel and both
    ' move buttons stay disabled, which makes the form view-only.
    If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
      Me.PanelOrganisationalUnitsDatebars.Enabled = True
      Me.flpDateBarButtons.Enabled = True
      Me.btnleft.Enabled = True
      Me.btnRight.Enabled = True
    Else
      Me.PanelOrganisationalUnitsDatebars.Enabled = False
      Me.flpDateBarButtons.Enabled = False
      Me.btnleft.Enabled = False
      Me.btnRight.Enabled = False
    End If


    ' Lists are loaded before the units so that the substitution loop below has instances to match
    ' against.
    _dateLists = Program.UM4.GetUserDefinedDateLists
    LoadDates()

    If Program.UM4.LoggedUser.HasAuthorisation("UM_ORG_SHOW_ALL_ORG_ON") Then
      ' The company (unit 0) at the top, so that the start unit 0 is found and its lists shown.
      Me.PanelOrganisationalUnitsDatebars.OrgUnits = Program.UM4.GetOrganisationalUnitList(New OrganisationalUnit(-1, String.Empty))
    Else
      Me.PanelOrganisationalUnitsDatebars.OrgUnits = Program.UM4.AuthOrgUnits
    End If

    ' Replaces each unit's list entries by the instance in _dateLists with the same DateListID.
    ' Units sharing a list then hold one object, and an edit reaches all of them. Example: if
    ' units A and B both hold ID 7, both end up pointing at the ID 7 object in _dateLists.
    For Each absOrgUnit As AbsenceOrganisationalUnit In Me.PanelOrganisationalUnitsDatebars.OrgUnits
      For i As Integer = 0 To absOrgUnit.Datelists.Count - 1
        For Each dl As Datelist In _dateLists
          If absOrgUnit.Datelists(i).DateListID = dl.DateListID Then
            absOrgUnit.Datelists(i) = dl
          End If
        Next
      Next
    Next

    ' _startOrgUnit is unit 0 unless StartOrgUnit was set before the form loaded.
    Me.PanelOrganisationalUnitsDatebars.SelectedUnit = _startOrgUnit

    ' The selection handler is called directly to fill both views for the start unit; without the
    ' authorisation the views stay as LoadDates left them.
    If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
      PanelOrganisationalUnitsDatebars_SelectedUnitChanged(Me.PanelOrganisationalUnitsDatebars.SelectedUnit)
    End If

  End Sub

  ''' <summary>
  ''' Rebuilds only lstLeft, from all of _dateLists. Each item carries its Datelist in Tag, which
  ''' every other handler reads back; lstRight is left untouched.
  ''' </summary>
  Private Sub LoadDates()
    Me.lstLeft.Items.Clear()
    For Each dl As Datelist In _dateLists
      Dim li As New ListViewItem(dl.DateListName)
      li.Tag = dl
      ' Colors are stored as ARGB integers, so FromArgb restores them including alpha.
      li.BackColor = System.Drawing.Color.FromArgb(dl.BackColor)
      li.ForeColor = System.Drawing.Color.FromArgb(dl.ForeColor)
      Me.lstLeft.Items.Add(li)
    Next
  End Sub

  Private Sub SetDateBars()
    Dim tmpColl As New DateListCollection
    For Each lvItem As ListViewItem In Me.lstLeft.Items
      tmpColl.Add(DirectCast(lvItem.Tag, Datelist))
    Next
    For Each lvItem As ListViewItem In Me.lstRight.Items
      tmpColl.Add(DirectCast(lvItem.Tag, Datelist))
    Next
  End Sub

  ''' <summary>
  ''' Ensures at most one date per DateValue: an existing entry on day d is removed before the new
  ''' fixed date is added, so the later name wins. The loop runs over the copy collClone because
  ''' dl.Dates is changed inside it. Example: adding the same day twice with names X then Y leaves
  ''' one entry named Y.
  ''' </summary>
  Private Sub AddDate(ByVal dl As Datelist, ByVal name As String, ByVal d As DateTime)
    Dim collClone As New CalendarDateList
    collClone.AddRange(dl.Dates)
    For Each cd As CalendarDate In collClone
      If cd.DateValue = d Then
        dl.Dates.Remove(cd)
        Exit For
      End If
    Next
    Dim createdDate As New CalendarDate
    createdDate.Name = name
    createdDate.DateValue = d
    createdDate.CalendarDateType = "FIXED_DATE"
    dl.Dates.Add(createdDate)
  End Sub

#Region "Special Datebarfunktionalities"

  Private Sub btnNewDateBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewDateBar.Click
    Dim formNewDatebar As New FormSetDatebar
    ' New lists start as QUARTER_DATELIST; they reach _dateLists and lstLeft only through
    ' receiveChangedDateList when the dialog raises Saved.
    formNewDatebar.EditDateList = New DateList With {.DateListType = DateListType.QUARTER_DATELIST}
    AddHandler formNewDatebar.Saved, AddressOf receiveChangedDateList
    formNewDatebar.ShowDialog()
    formNewDatebar.Dispose()
  End Sub

  Private Sub btnEditDateBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDateBar.Click
    Dim form As New FormSetDatebar()
    ' The dialog receives the selected list object; receiveChangedDateList then finds the matching
    ' item by the list's name before editing.
    form.EditDateList = _selectedDateBarList
    AddHandler form.Saved, AddressOf receiveChangedDateList
    form.ShowDialog()
    form.Dispose()
  End Sub

  Private Sub btnDeleteDateBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDateBar.Click
    ' Deletion only marks lists: each selected list moves from _dateLists into _dateListsToDelete
    ' and its item leaves the view. The store is touched only on save, so closing without saving
    ' discards the deletions.
    If MessageBox.Show(My.Resources.MSG_Confirm_DatebarsDelete, Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
      If Me.lstLeft.SelectedItems.Count > 0 Then
        'Delete time
        For Each lvSelected As ListViewItem In Me.lstLeft.SelectedItems
          _dateListsToDelete.Add(DirectCast(lvSelected.Tag, Datelist))
          _dateLists.Remove(DirectCast(lvSelected.Tag, Datelist))
          Me.lstLeft.Items.Remove(lvSelected)
        Next

        'UI changes
        Me.btnEditDateBar.Enabled = False
        Me.lstLeft.Refresh()
      End If

      ' Lists removed from lstRight stay in the unit's Datelists; IsMarkedForDeletion excludes
      ' them from linking at save and from the view when it is rebuilt.
      If Me.lstRight.SelectedItems.Count > 0 Then
        'Delete-Time
        For Each lvSelected As ListViewItem In Me.lstRight.SelectedItems
          _dateListsToDelete.Add(DirectCast(lvSelected.Tag, Datelist))
          _dateLists.Remove(DirectCast(lvSelected.Tag, Datelist))
          Me.lstRight.Items.Remove(lvSelected)
        Next

        'UI changes
        Me.btnEditDateBar.Enabled = False
        Me.lstRight.Refresh()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Double-click editing needs the administration authorisation and uses the same dialog path as
  ''' the edit button.
  ''' </summary>
  Private Sub lstRight_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRight.DoubleClick
    If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
      If Me.lstRight.SelectedItems.Count > 0 Then
        _selectedDateBarList = Me.lstRight.SelectedItems.Item(0).Tag
        'Edit time - selected date bar is edited
        Dim frm As New FormSetDatebar()
        frm.EditDateList = _selectedDateBarList
        AddHandler frm.Saved, AddressOf receiveChangedDateList
        frm.ShowDialog()
        frm.Dispose()
      End If
    End If
  End Sub

  Private Sub lstRight_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRight.SelectedIndexChanged
    If Me.lstRight.SelectedItems.Count > 0 Then
      btnDeleteDateBar.Enabled = True
      Dim dtlst As Datelist = DirectCast(Me.lstRight.SelectedItems.Item(0).Tag, Datelist)
      btnEditDateBar.Enabled = True
      _selectedDateBarList = dtlst
    End If

    ' The edit target is cleared only when neither view has a selection, so a selection in one
    ' view stays the target while the other view has none.
    If Me.lstLeft.SelectedItems.Count <= 0 AndAlso Me.lstRight.SelectedItems.Count <= 0 Then
      _selectedDateBarList = Nothing
      Me.btnEditDateBar.Enabled = False
      Me.btnDeleteDateBar.Enabled = False
    End If
  End Sub

  Private Sub lstLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLeft.DoubleClick
    If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
      If Me.lstLeft.SelectedItems.Count > 0 Then
        _selectedDateBarList = Me.lstLeft.SelectedItems.Item(0).Tag
        'Edit time - selected date bar is edited
        Dim frm As New FormSetDatebar()
        frm.EditDateList = _selectedDateBarList
        AddHandler frm.Saved, AddressOf receiveChangedDateList
        frm.ShowDialog()
        frm.Dispose()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same rule as lstRight_SelectedIndexChanged, driven here by ItemSelectionChanged.
  ''' </summary>
  Private Sub lstLeft_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstLeft.ItemSelectionChanged
    If Me.lstLeft.SelectedItems.Count > 0 Then
      btnDeleteDateBar.Enabled = True
      Dim dtlst As Datelist = DirectCast(Me.lstLeft.SelectedItems.Item(0).Tag, Datelist)
      btnEditDateBar.Enabled = True
      _selectedDateBarList = dtlst
    End If

    If Me.lstLeft.SelectedItems.Count <= 0 AndAlso Me.lstRight.SelectedItems.Count <= 0 Then
      _selectedDateBarList = Nothing
      Me.btnEditDateBar.Enabled = False
      Me.btnDeleteDateBar.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Assigns selected lists to the selected unit. Each item is cloned into lstRight with the same
  ''' Datelist in Tag, and that Datelist is added to the unit's Datelists so save links it.
  ''' </summary>
  Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
    If Me.lstLeft.SelectedItems.Count <> -1 Then

      For Each selectedLeft As ListViewItem In Me.lstLeft.SelectedItems
        Dim newRight As ListViewItem = selectedLeft.Clone
        newRight.Tag = selectedLeft.Tag

        'ItemDropped
        Me.lstRight.Items.Add(newRight)

        Me.lstLeft.SelectedItems(0).Remove()

        Dim orgUnit As AbsenceOrganisationalUnit = Me.PanelOrganisationalUnitsDatebars.SelectedUnit
        orgUnit.Datelists.Add(newRight.Tag)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Unassigns selected lists. Each item is cloned back into lstLeft, and the first unit entry with
  ''' the same DateListID is removed. Matching is by ID rather than by reference.
  ''' </summary>
  Private Sub btnleft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnleft.Click
    If Me.lstRight.SelectedItems.Count <> -1 Then

      For Each selectedRight As ListViewItem In Me.lstRight.SelectedItems
        Dim newleft As ListViewItem = selectedRight.Clone
        newleft.Tag = selectedRight.Tag

        'ItemDropped
        Me.lstLeft.Items.Add(newleft)

        Me.lstRight.SelectedItems(0).Remove()
        Dim orgUnit As AbsenceOrganisationalUnit = Me.PanelOrganisationalUnitsDatebars.SelectedUnit
        For Each dl As Datelist In orgUnit.Datelists
          If dl.DateListID = DirectCast(selectedRight.Tag, Datelist).DateListID Then
            orgUnit.Datelists.Remove(dl)
            ' Leaving the loop right after Remove is required because the collection being
            ' enumerated has just changed.
            Exit For

          End If
        Next
      Next
    End If
  End Sub

#End Region


  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    Me.Cursor = Cursors.WaitCursor
    If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then

      ' Order matters: deletions run first, then lists are saved and get their IDs, and only then
      ' are unit links rewritten, so newly created lists already carry a stored ID. Lists never
      ' stored carry the ID 0 and have nothing to delete.
      For Each dl As Datelist In _dateListsToDelete
        If dl.DateListID <> 0 Then Program.UM4.DeleteDateList(dl)
      Next

      ' IsMarkedForDeletion also skips any instance whose stored ID matches a deleted list, so a
      ' second copy of a deleted list is not written back.
      For Each dl As Datelist In _dateLists
        If Me.IsMarkedForDeletion(dl) = False Then
          dl.DateListID = Program.UM4.SetDateList(dl)
        End If
      Next

      ' Each unit's stored links are cleared and rebuilt from its in-memory Datelists, so
      ' unassignments persist without being tracked separately; Nothing entries are skipped.
      For Each absOrgUnit As AbsenceOrganisationalUnit In Me.PanelOrganisationalUnitsDatebars.GetAllUnits
        If absOrgUnit IsNot Nothing Then
          Program.UM4.ClearOrganisationalUnitDateLists(absOrgUnit)
          For Each dl As Datelist In absOrgUnit.Datelists
            If Me.IsMarkedForDeletion(dl) = False Then
              Program.UM4.SetDateListToOrganisationalUnit(absOrgUnit, dl)
            End If
          Next
        End If
      Next

    End If
    ' Raised even without the authorisation. RefreshRequested is cleared afterwards so FormClosing
    ' does not raise the event again.
    RaiseEvent RefreshDateLists()
    Me.RefreshRequested = False
    Me.Cursor = Cursors.Default
    Me.Close()
  End Sub

  ''' <summary>
  ''' Nothing is written to Program.UM4 here; pending deletions and assignments end with the form.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
    Me.Dispose()
  End Sub

#Region "OrgUnit TreeView"
  ''' <summary>
  ''' Unit selected when the form loads; set it through StartOrgUnit before the form is shown.
  ''' </summary>
  Private _startOrgUnit As New OrganisationalUnit(0, "")

  Public Property StartOrgUnit() As OrganisationalUnit
    Get
      Return _startOrgUnit
    End Get
    Set(ByVal value As OrganisationalUnit)
      _startOrgUnit = value
    End Set
  End Property


  ''' <summary>
  ''' Rebuilds the views for the chosen unit. A negative ID shows every list in lstLeft and leaves
  ''' lstRight unchanged. Otherwise lstLeft is refilled and each unit list found there by DateListID
  ''' moves to lstRight, unless it is marked for deletion. Example: _dateLists holds IDs 1, 2 and 3
  ''' and the unit holds 2, so lstLeft shows 1 and 3 and lstRight shows 2.
  ''' </summary>
  Private Sub PanelOrganisationalUnitsDatebars_SelectedUnitChanged(ByVal unit As EvroLor.UserManagement.OrganisationalUnit) Handles PanelOrganisationalUnitsDatebars.SelectedUnitChanged
    Me.btnleft.Enabled = True
    Me.btnRight.Enabled = True
    Me.lstRight.Enabled = True

    If unit IsNot Nothing Then
      If unit.ID < 0 Then
        ' alle org units
        Me.lstLeft.Items.Clear()
        LoadDates()
      Else
        Dim tmpOrgUnit As AbsenceOrganisationalUnit = CType(unit, AbsenceOrganisationalUnit)
        Me.lstLeft.Items.Clear()
        Me.lstRight.Items.Clear()
        LoadDates()

        For Each datebar As Datelist In tmpOrgUnit.Datelists
          For Each item As ListViewItem In Me.lstLeft.Items
            If CType(item.Tag, Datelist).DateListID = datebar.DateListID AndAlso Me.IsMarkedForDeletion(datebar) = False Then
              ' Datebar found in left listview, it should be seen in right listview
              Dim NewItem As ListViewItem = item.Clone()
              item.Tag = CType(datebar, Datelist)
              Me.lstRight.Items.Add(NewItem)
              ' remove the datebar from left list view
              Me.lstLeft.Items.Remove(item)
              ' The inner loop must stop once the item is removed, because lstLeft.Items is the
              ' collection being enumerated.
              Exit For
            End If
          Next
        Next

      End If
    End If
  End Sub

  ''' <summary>
  ''' Compares by DateListID rather than by reference, so any instance carrying a marked ID counts
  ''' as marked. Lists not yet stored share the ID 0 and count only by reference.
  ''' </summary>
  Private Function IsMarkedForDeletion(ByVal dl As Datelist) As Boolean
    For Each dlDeleting As Datelist In _dateListsToDelete
      If dlDeleting Is dl OrElse (dlDeleting.DateListID = dl.DateListID AndAlso dl.DateListID <> 0) Then
        Return True
      End If
    Next
    Return False
  End Function

#End Region



  ''' <summary>
  ''' Each chosen file becomes a new, unassigned list appended to lstLeft and _dateLists. It is
  ''' stored, and gets its stored ID, only on save.
  ''' </summary>
  Private Sub btnImportiCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportiCal.Click
    Dim openfile As New OpenFileDialog
    openfile.Filter = "iCalendar|*.ics;*.ical;*.ifb;*.icalendar"
    openfile.Multiselect = True
    If openfile.ShowDialog = Windows.Forms.DialogResult.OK Then
      Dim filenames() As String = openfile.FileNames
      For Each filename As String In filenames
        Dim dlist As Datelist = Me.importICal(New FileInfo(filename))

        Dim item As New ListViewItem
        item.Tag = dlist
        item.Text = dlist.DateListName
        item.BackColor = Color.FromArgb(dlist.BackColor)
        item.ForeColor = Color.FromArgb(dlist.ForeColor)
        Me.lstLeft.Items.Add(item)
        Me._dateLists.Add(dlist)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Reads the file line by line. Only lines starting with the checked property names count, and
  ''' DTSTART, DTEND, SUMMARY and URL count only between BEGIN:VEVENT and END:VEVENT. Each value is
  ''' the text after the first colon, so parameters written before that colon are ignored. A
  ''' date-time value keeps only the part before T and is parsed as yyyyMMdd.
  ''' </summary>
  Private Function importICal(ByVal iCalFile As FileInfo) As Datelist
    Dim lines As IEnumerable(Of String) = File.ReadLines(iCalFile.FullName)
    Dim allTimespans As New LinkedList(Of TaggedTimeSpan)
    Dim dtFromImportCalFormat As String = "yyyyMMdd"
    Dim isVCalEventNode As Boolean = False
    Dim calName As String = String.Empty
    For Each line As String In lines
      If line.StartsWith("BEGIN:VEVENT") Then
        ' create new TaggedTimespan when a new event entry has been started
        allTimespans.AddLast(New TaggedTimeSpan)
        isVCalEventNode = True
      ElseIf line.StartsWith("END:VEVENT") Then
        ' if schulferien was imported, 1 day has to be deduced from days duration because schulferien contains the day when schoolslosing is started

        '#RemoveScholPlusOneDay
        If allTimespans.Last.Value.Url.Contains("http://www.schulferien.org") OrElse _
          allTimespans.Last.Value.Url.Contains("http://www.schulferien.eu") Then
          ' The expansion loop below treats EndDate as inclusive, so this subtraction removes
          ' exactly one day from such an event's range.
          allTimespans.Last.Value.EndDate = allTimespans.Last.Value.EndDate.AddDays(-1)
        End If

        isVCalEventNode = False
      ElseIf line.StartsWith("DTEND") Then
        If isVCalEventNode Then
          Dim tmpEnddateString As String = line.Substring(line.IndexOf(":") + 1)
          If tmpEnddateString.Contains("T") Then
            tmpEnddateString = tmpEnddateString.Substring(0, tmpEnddateString.IndexOf("T"))
          End If
          allTimespans.Last.Value.EndDate = Date.ParseExact(tmpEnddateString, dtFromImportCalFormat, Nothing)
        End If
      ElseIf line.StartsWith("DTSTART") Then
        If isVCalEventNode Then
          Dim tmpStartDateString As String = line.Substring(line.IndexOf(":") + 1)
          If tmpStartDateString.Contains("T") Then
            tmpStartDateString = tmpStartDateString.Substring(0, tmpStartDateString.IndexOf("T"))
          End If
          allTimespans.Last.Value.StartDate = Date.ParseExact(tmpStartDateString, dtFromImportCalFormat, Nothing)
        End If
      ElseIf line.StartsWith("SUMMARY") Then
        If isVCalEventNode Then
          Dim tmpEventDescriptor As String = line.Substring(line.IndexOf(":") + 1)
          ' Escaped semicolons are protected by a placeholder, the text is cut at the first
          ' unescaped semicolon, remaining backslashes are dropped, and the placeholders become
          ' semicolons again. Example: A\;B;x becomes A;B.
          tmpEventDescriptor = tmpEventDescriptor.Replace("\;", "%,%")
          If tmpEventDescriptor.Contains(";") Then
            tmpEventDescriptor = tmpEventDescriptor.Substring(0, tmpEventDescriptor.IndexOf(";"))
          End If
          allTimespans.Last.Value.Tag = tmpEventDescriptor.Replace("\", "").Replace("%,%", ";")
        End If
      ElseIf line.StartsWith("URL") Then
        If isVCalEventNode Then
          Dim tmpUrl As String = line.Substring(line.IndexOf(":") + 1)
          allTimespans.Last.Value.Url = tmpUrl
        End If
      ElseIf line.StartsWith("X-WR-CALNAME") Then
        ' The calendar name becomes the list name. Without it, the file name is used with
        ' underscores turned into spaces and # into colons.
        calName = line.Substring(line.IndexOf(":") + 1)
      End If
    Next

    ' now all dates should be set into the dict
    Dim dl As New Datelist
    dl.DateListType = DateListType.QUARTER_DATELIST
    If String.IsNullOrWhiteSpace(calName) Then
      dl.DateListName = iCalFile.Name.Replace("_", " ").Replace("#", ":")
    Else
      dl.DateListName = calName
    End If
    ' New imported lists take the current theme's date-bar color with black text.
    dl.BackColor = ThemeManager.Instance.CurrentUM4Theme.DateBarColor.ToArgb
    dl.ForeColor = Color.Black.ToArgb

    ' Each event yields one fixed date per day from StartDate through EndDate inclusive, named by
    ' its summary. Later events overwrite same-day entries through AddDate. Example: a start on
    ' day 10 and an end on day 12 give days 10, 11 and 12. calDate serves only as the day counter;
    ' AddDate creates the stored entries.
    For Each tts As TaggedTimeSpan In allTimespans
      Dim calDate As New CalendarDate
      calDate.Name = tts.Tag
      calDate.DateValue = tts.StartDate
      calDate.CalendarDateType = "FIXED_DATE"

      AddDate(dl, calDate.Name, tts.StartDate)

      While calDate.DateValue < tts.EndDate
        calDate.DateValue = calDate.DateValue.AddDays(1)

        ' "klonen"
        AddDate(dl, calDate.Name, calDate.DateValue)
      End While
    Next

    Return dl
  End Function

  ''' <summary>
  ''' Receives Saved from FormSetDatebar, where oName is the list's name before editing. Items in
  ''' lstLeft, then in lstRight, whose text equals oName get the new list and name; lstRight is
  ''' searched only when lstLeft had no match. If nothing matches, the list counts as new and is
  ''' added to lstLeft and _dateLists. Matching is by displayed name, not by ID.
  ''' </summary>
  Private Sub receiveChangedDateList(ByVal dList As Datelist, ByVal oName As String)
    Dim lvi As New ListViewItem
    lvi.Tag = dList
    lvi.Text = dList.DateListName
    lvi.BackColor = Color.FromArgb(dList.BackColor)
    lvi.ForeColor = Color.FromArgb(dList.ForeColor)

    Dim isReset As Boolean = False
    If (Me.lstLeft.Items.Count <> 0) Then
      For Each lvsearched As ListViewItem In Me.lstLeft.Items
        If lvsearched.Text = oName Then
          'Sucht Item aus der lstLeft
          Dim lvsearchedItem As ListViewItem = lvsearched
          lvi = lvsearchedItem
          lvsearchedItem.Tag = dList
          lvsearchedItem.Text = dList.DateListName
          isReset = True
        End If
      Next
    End If

    If isReset = False AndAlso Me.lstRight.Items.Count <> 0 Then
      For Each lvsearched As ListViewItem In Me.lstRight.Items
        If lvsearched.Text = oName Then
          'Sucht Item aus der lstRight
          Dim lvsearchedItem As ListViewItem = lvsearched
          lvi = lvsearchedItem
          lvsearchedItem.Tag = dList
          lvsearchedItem.Text = dList.DateListName
          isReset = True
        End If
      Next
    End If

    If isReset Then
      lvi.BackColor = Color.FromArgb(dList.BackColor)
      lvi.ForeColor = Color.FromArgb(dList.ForeColor)
    Else
      Me.lstLeft.Items.Add(lvi)
      _dateLists.Add(dList)
    End If
  End Sub

  Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
    Dim form As New FormDatebarDownload
    ' The dialog receives the current collection, and its Saved result replaces _dateLists as a
    ' whole in receiveDownloadedDateLists.
    form.ExistingDateLists = _dateLists
    form.FromRequest = False
    AddHandler form.Saved, AddressOf receiveDownloadedDateLists
    form.ShowDialog()
    form.Dispose()
  End Sub

  ''' <summary>
  ''' Replaces all lists and rebuilds lstLeft. DoEvents lets pending UI messages run before the tree
  ''' selection is reset to the first root node and both views are rebuilt for it. The refresh flag
  ''' is set through its backing field, so closing the form raises RefreshDateLists;
  ''' _dateListsToDelete is kept as it was.
  ''' </summary>
  Private Sub receiveDownloadedDateLists(ByVal dlcollection As DateListCollection)
    _dateLists = dlcollection
    LoadDates()
    Application.DoEvents()
    If Program.UM4.LoggedUser.HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
      Me.PanelOrganisationalUnitsDatebars.trwOrganisation.SelectedNode = Me.PanelOrganisationalUnitsDatebars.trwOrganisation.Nodes(0)
      PanelOrganisationalUnitsDatebars_SelectedUnitChanged(Me.PanelOrganisationalUnitsDatebars.SelectedUnit)
    End If
    Me._refreshRequested = True
  End Sub

End Class
