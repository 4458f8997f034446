' Provides the editing screen for a tree of holiday lists and their calendar dates, stored and
' loaded through UM4. Load fills the weekday combos, fetches the top-level lists into _dateLists
' and builds the tree. Selecting a tree node shows that list's dates, including dates it inherits,
' in lstvHolidays for the preview year. Selecting a row copies that date's rule into the edit
' group through LoadCalendarDate, and btnSaveHoliday_Click writes the rule back, stores it,
' rebuilds the tree and reselects the list by name. The panel also implements IPopUpAblePanel and
' keeps its docked or popped-out state in My.Settings.
Imports EvroLor.UserManagement
Imports EvroLor.Utils
Imports Evrolor.Common

Public Class PanelHolidays
	Implements IPopUpAblePanel

	''' <summary>
	''' Root of the tree, recreated by every LoadHolidays call; its Tag stays Nothing, which is how
	''' RefreshHolidayList recognises it.
	''' </summary>
	Private _rootNode As DevComponents.AdvTree.Node
	''' <summary>
	''' Top-level lists only, with children reached through Children; replaced from UM4 on load and
	''' after a deletion, and extended by tvCountriesRegions_AfterCellEdit.
	''' </summary>
	Private _dateLists As New EvroLor.Utils.DateListCollection
	''' <summary>
	''' Last list that was saved into, deleted from or renamed; after the tree is rebuilt, its
	''' DateListName is used to find and reselect its node.
	''' </summary>
	Private _selectedDateList As EvroLor.Utils.Datelist = Nothing

	''' <summary>
	''' Raised when the docked panel closes; every RaiseEvent in this class passes False for refresh
	''' and the current popped state for poppedOut.
	''' </summary>
	Public Event OnClose(ByVal refresh As Boolean, ByVal poppedOut As Boolean)

	''' <summary>
	''' True only while Load runs, so that setting numPreviewYear there does not refresh the date
	''' list before the tree exists.
	''' </summary>
	Private _init As Boolean
	''' <summary>
	''' Whether the panel is shown in its own form; read from settings on load and flipped by the
	''' two pop buttons.
	''' </summary>
	Private _poppedupvalue As Boolean
	''' <summary>
	''' Cleared by every close path; otherwise changed only through Opened.
	''' </summary>
	Private _openedvalue As Boolean = False


	''' <summary>
	''' Order matters here: the combos are filled before any date is loaded, and _dateLists is
	''' fetched before LoadHolidays builds the tree from it.
	''' </summary>
	Private Sub PanelHolidays_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		_init = True

		cboRelation.DisplayMember = "Text"
		cboRelation.ValueMember = "ID"

		' Day names come from the current culture, so combo text follows the user's language while
		' each item's Tag keeps the DayOfWeek value that is compared and stored.
		Dim fmt As System.Globalization.DateTimeFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat

		grpAddEditHoliday.Enabled = False

		' Add Days of the week CaseOne
		cboCase1.Items.Clear()
		' Monday comes first, so index 0 (the default) is Monday; the Tag's integer value (Sunday
		' = 0, Monday = 1) is what LoadCalendarDate matches against SwitchWeekDay1 and what
		' btnSaveHoliday_Click stores.
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Monday), .Tag = DayOfWeek.Monday})
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Tuesday), .Tag = DayOfWeek.Tuesday})
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Wednesday), .Tag = DayOfWeek.Wednesday})
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Thursday), .Tag = DayOfWeek.Thursday})
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Friday), .Tag = DayOfWeek.Friday})
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Saturday), .Tag = DayOfWeek.Saturday})
		cboCase1.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Sunday), .Tag = DayOfWeek.Sunday})
		cboCase1.SelectedIndex = 0

		' Add Days of the week CaseTwo
		cboCase2.Items.Clear()
		' Same seven items as cboCase1; matched against and stored into SwitchWeekDay2.
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Monday), .Tag = DayOfWeek.Monday})
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Tuesday), .Tag = DayOfWeek.Tuesday})
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Wednesday), .Tag = DayOfWeek.Wednesday})
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Thursday), .Tag = DayOfWeek.Thursday})
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Friday), .Tag = DayOfWeek.Friday})
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Saturday), .Tag = DayOfWeek.Saturday})
		cboCase2.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Sunday), .Tag = DayOfWeek.Sunday})
		cboCase2.SelectedIndex = 0

		' Add Days of the week Komplex
		cboComplexWeekDay.Items.Clear()
		' Same seven items; in complex mode this weekday is stored in SwitchWeekDay1.
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Monday), .Tag = DayOfWeek.Monday})
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Tuesday), .Tag = DayOfWeek.Tuesday})
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Wednesday), .Tag = DayOfWeek.Wednesday})
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Thursday), .Tag = DayOfWeek.Thursday})
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Friday), .Tag = DayOfWeek.Friday})
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Saturday), .Tag = DayOfWeek.Saturday})
		cboComplexWeekDay.Items.Add(New SimpleComboboxItem() With {.Text = fmt.GetDayName(DayOfWeek.Sunday), .Tag = DayOfWeek.Sunday})
		cboComplexWeekDay.SelectedIndex = 0

		'Lade alle Regionslisten
		_dateLists = UM4.GetHolidays()

		' Appends the current year's Easter date in short date format to the existing label text,
		' so the Easter offset can be read against a concrete date.
		lblEasterSunday.Text &= " (" & Now.Year.GetEasterOfYear().ToShortDateString & ")"
		' The tags 0, 0.5 and 1 match the VacationSubtractionValue mapping, but LoadCalendarDate
		' and btnSaveHoliday_Click read the Checked states, not these tags.
		rbtnHolidayNoDeduction.Tag = 0
		rbtnHalfDay.Tag = 0.5
		rbtnNoHoliday.Tag = 1

		' This raises numPreviewYear_ValueChanged, which does nothing because _init is still True.
		numPreviewYear.Value = Date.Now.Year
		LoadHolidays()
		FillCboHolidayListWithMonths()
		' Only one of the two pop buttons is shown: pop-in while popped out, pop-out while docked.
		_poppedupvalue = My.Settings.UM4_UI_PopUp_Holidays
		btnPopUpIn.Visible = _poppedupvalue
		btnPopUpOut.Visible = Not _poppedupvalue

		_init = False
	End Sub

	''' <summary>
	''' Rebuilds the whole tree from _dateLists, so the current selection is lost; callers that need
	''' it afterwards reselect a node by name.
	''' </summary>
	Private Sub LoadHolidays()
		tvCountriesRegions.Nodes.Clear()

		' The root carries no Datelist in its Tag; tvCountriesRegions_SelectionChanged treats
		' index 0 as this node.
		_rootNode = New DevComponents.AdvTree.Node(My.Resources.WORD_Holidays)

		For Each dl As EvroLor.Utils.Datelist In _dateLists
			AddDateListNode(_rootNode, dl)
		Next

		tvCountriesRegions.Nodes.Add(_rootNode)
		tvCountriesRegions.ExpandAll()

	End Sub

	''' <summary>
	''' Recursive depth-first build: each node's Tag holds its Datelist, so the tree mirrors the
	''' Children hierarchy at any depth.
	''' </summary>
	Private Sub AddDateListNode(ByVal parent As DevComponents.AdvTree.Node, ByVal dl As EvroLor.Utils.Datelist)
		Dim node As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node(dl.DateListName)
		node.Tag = dl
		node.ImageIndex = 1
		parent.Nodes.Add(node)
		For Each cdl As EvroLor.Utils.Datelist In dl.Children
			AddDateListNode(node, cdl)
		Next
	End Sub

	''' <summary>
	''' Creates a list that exists only in the tree until its name is committed;
	''' tvCountriesRegions_AfterCellEdit then stores it and assigns its ID.
	''' </summary>
	Private Sub AddNewDatelistNode()
		Dim parent As DevComponents.AdvTree.Node
		If tvCountriesRegions.SelectedNode IsNot Nothing Then
			If tvCountriesRegions.SelectedNode.Text <> "Holidays" Then
				parent = tvCountriesRegions.SelectedNode
			Else
				' With no selection or the root selected, the new list goes directly under the
				' root as a top-level list.
				parent = tvCountriesRegions.Nodes(0)
			End If
		Else
			parent = tvCountriesRegions.Nodes(0)
		End If

		' ID 0 marks the list as not yet stored; Parent becomes parent.Tag, which is Nothing under
		' the root, so such a list counts as top-level when it is renamed.
		Dim dl As New EvroLor.Utils.Datelist(0, String.Empty)
		dl.DateListName = "Neue Liste"
		dl.Parent = parent.Tag
		Dim node As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node(dl.DateListName)
		node.Tag = dl
		parent.Nodes.Add(node)

		' The node is selected before editing starts because tvCountriesRegions_AfterCellEdit
		' works on SelectedNode.
		tvCountriesRegions.SelectedNode = node
		node.BeginEdit()

	End Sub

	''' <summary>
	''' The five type radio handlers share grpClassProperties: the checked type docks its own layout
	''' panel there, and an unchecked type clears the group, so the group holds one type panel at a
	''' time.
	''' </summary>
	Private Sub rbtnFixesDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnFixedDate.CheckedChanged
		If rbtnFixedDate.Checked Then
			tlpFixesDate.Visible = True
			grpClassProperties.Controls.Add(tlpFixesDate)
			grpClassProperties.Text = My.Resources.WORD_Fixed_Date
			tlpFixesDate.Dock = DockStyle.Fill
		Else
			grpClassProperties.Controls.Clear()
			tlpFixesDate.Visible = False
			grpClassProperties.Text = String.Empty
		End If

	End Sub

	Private Sub rbtnCycle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnCycle.CheckedChanged
		If rbtnCycle.Checked Then
			tlpCycle.Visible = True
			grpClassProperties.Controls.Add(tlpCycle)
			grpClassProperties.Text = "Turnus"
			tlpCycle.Dock = DockStyle.Fill
			' In cycle mode, case 2 starts disabled; chkCase1_CheckedChanged enables it once case
			' 1 is checked.
			chkCase2.Enabled = False
			cboCase2.Enabled = False
			sbtnCase2PlusMinus.Enabled = False
			numDaysCase2.Enabled = False
			lblDaysCase2.Enabled = False
		Else
			grpClassProperties.Controls.Clear()
			tlpCycle.Visible = False
			grpClassProperties.Text = String.Empty
		End If

	End Sub

	''' <summary>
	''' Case 2 can only be edited while case 1 is checked.
	''' </summary>
	Private Sub chkCase1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCase1.CheckedChanged
		If chkCase1.Checked Then
			chkCase2.Enabled = True
			cboCase2.Enabled = True
			sbtnCase2PlusMinus.Enabled = True
			numDaysCase2.Enabled = True
			lblDaysCase2.Enabled = True
		Else
			chkCase2.Enabled = False
			cboCase2.Enabled = False
			sbtnCase2PlusMinus.Enabled = False
			numDaysCase2.Enabled = False
			lblDaysCase2.Enabled = False
		End If
	End Sub

	Private Sub rbtnEaster_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnEaster.CheckedChanged
		If rbtnEaster.Checked Then
			grpClassProperties.Controls.Add(tlpEaster)
			grpClassProperties.Text = "Ostern"
			tlpEaster.Visible = True
			tlpEaster.Dock = DockStyle.Fill

		Else
			grpClassProperties.Controls.Clear()
			tlpEaster.Visible = False
			grpClassProperties.Text = String.Empty
		End If
	End Sub

	Private Sub rbtnRelation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnRelation.CheckedChanged
		If rbtnRelation.Checked Then
			grpClassProperties.Controls.Add(tlpRelation)
			grpClassProperties.Text = "Relation"
			tlpRelation.Visible = True
			tlpRelation.Dock = DockStyle.Fill
		Else
			grpClassProperties.Controls.Clear()
			tlpRelation.Visible = False
			grpClassProperties.Text = String.Empty
		End If
	End Sub

	Private Sub rbtnComplex_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnComplex.CheckedChanged
		If rbtnComplex.Checked Then
			grpClassProperties.Controls.Add(tlpComplex)
			grpClassProperties.Text = "Komplex"
			tlpComplex.Visible = True
			tlpComplex.Dock = DockStyle.Fill
		Else
			grpClassProperties.Controls.Clear()
			tlpComplex.Visible = False
			grpClassProperties.Text = String.Empty
		End If
	End Sub

	''' <summary>
	''' In its own form, closing the host form ends the panel; docked, the state is saved and the
	''' owner is told through OnClose.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
		_openedvalue = False
		If _poppedupvalue Then
			' cancel means quit dialog
			FindForm.Close()
		Else
			My.Settings.UM4_UI_PopUp_Holidays = _poppedupvalue
			My.Settings.Save()
			RaiseEvent OnClose(False, _poppedupvalue)
		End If
	End Sub

	Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		My.Settings.UM4_UI_PopUp_Holidays = _poppedupvalue
		My.Settings.Save()
		_openedvalue = False
		RaiseEvent OnClose(False, _poppedupvalue)
	End Sub

	''' <summary>
	''' Index above 0 means a list node, 0 means the root, where only a new top-level list may be
	''' created, and anything else means no selection.
	''' </summary>
	Private Sub tvCountriesRegions_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvCountriesRegions.SelectionChanged
		' Any Node selected
		If tvCountriesRegions.SelectedIndex > 0 Then
			btnRegNew.Enabled = True
			btnRegEdit.Enabled = True
			btnRegDelete.Enabled = True
			btnDateNew.Enabled = True
		ElseIf tvCountriesRegions.SelectedIndex = 0 Then
			btnRegNew.Enabled = True
			btnRegEdit.Enabled = False
			btnRegDelete.Enabled = False
			btnDateNew.Enabled = False
		Else
			btnRegNew.Enabled = False
			btnRegEdit.Enabled = False
			btnRegDelete.Enabled = False
			btnDateNew.Enabled = False
		End If


		' refresh calendar date preview list
		RefreshHolidayList()


	End Sub

	''' <summary>
	''' The root or an empty selection gets an empty Datelist, which clears the date list view.
	''' </summary>
	Private Sub RefreshHolidayList()
		If tvCountriesRegions.SelectedNode IsNot Nothing AndAlso tvCountriesRegions.SelectedNode.Tag IsNot Nothing Then
			LoadDates(tvCountriesRegions.SelectedNode.Tag)
		Else
			LoadDates(New Datelist())
		End If

	End Sub

	''' <summary>
	''' Rows come from GetAllDates; dates found there but not in dl.Dates are shown grey with the
	''' list they come from. Columns: name, type name, date in the preview year, vacation label and
	''' origin.
	''' </summary>
	Private Sub LoadDates(ByVal dl As EvroLor.Utils.Datelist)
		' Fill the calendarDate List
		Dim sel As ListViewItem
		Dim datelistDates As CalendarDateList

		datelistDates = dl.GetAllDates()

		lstvHolidays.Items.Clear()
		For Each cd As CalendarDate In datelistDates
			sel = New ListViewItem(cd.Name)
			sel.Tag = cd
			sel.SubItems.Add(cd.CalendarDateTypeName)

			' Each rule is evaluated for the chosen preview year, so changing the year moves
			' rule-based dates such as Easter offsets.
			Dim event_date As DateTime = cd.GetHolidayValue(Convert.ToInt32(numPreviewYear.Value))

			sel.SubItems.Add(event_date.ToShortDateString())
			sel.SubItems.Add(cd.IsVacationLabel)
			' A date not owned by dl is traced up the Parent chain; if no stored ancestor contains
			' it, a generic "defined in parent" text is used.
			If Not dl.Dates.Contains(cd) Then
				Dim originating_list As EvroLor.Utils.Datelist = getOriginatingDateList(cd, dl)
				If originating_list IsNot Nothing Then
					sel.SubItems.Add(String.Format(My.Resources.WORD_Defined_In, originating_list.DateListName))
				Else
					sel.SubItems.Add(My.Resources.WORD_Defined_In_Parent_Datelist)
				End If
				sel.ForeColor = Color.Gray
				For Each subitem As ListViewItem.ListViewSubItem In sel.SubItems
					subitem.ForeColor = Color.Gray
				Next
			Else
				sel.SubItems.Add(String.Empty)
			End If

			lstvHolidays.Items.Add(sel)

		Next

		' try sorting the list
		If datelistDates.Count > 0 Then

			' Sorts on column 4 (origin); SortOrder.None stops the comparer from inverting. Own
			' dates have an empty origin, so they sort before inherited ones. Selecting row 0 then
			' loads it into the editor through lstvHolidays_SelectedIndexChanged.
			lstvHolidays.Sorting = SortOrder.None
			lstvHolidays.ListViewItemSorter = New mixedListViewItemComparer(4, SortOrder.None)
			lstvHolidays.Sort()
			lstvHolidays.SelectedIndices.Add(0)

			colInheritance.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
		End If


	End Sub

	''' <summary>
	''' Walks up the Parent chain until a list holds cd; it stops at a missing parent or one whose
	''' DateListID is 0 and then returns Nothing.
	''' </summary>
	Private Function getOriginatingDateList(ByVal cd As EvroLor.Utils.CalendarDate, ByVal dl As EvroLor.Utils.Datelist) As EvroLor.Utils.Datelist
		If dl.Dates.Contains(cd) Then
			Return dl
		ElseIf dl.Parent IsNot Nothing AndAlso dl.Parent.DateListID > 0 Then
			Return getOriginatingDateList(cd, dl.Parent)
		Else
			Return Nothing
		End If

	End Function


	''' <summary>
	''' Resets the editor fields; both combos are emptied here, so callers must refill cboRelation
	''' and cboHolidayList before use.
	''' </summary>
	Private Sub ClearCalendarEntryPanel()
		dtiFixesDate.Value = Date.Today
		chkCase1.CheckValue = False
		chkCase2.CheckValue = False
		sbtnCase1PlusMinus.Value = False
		sbtnCase2PlusMinus.Value = False
		numDaysCase1.Value = 0
		numDaysCase2.Value = 0
		cboRelation.Items.Clear()
		sbtnRelationPlusMinus.Value = False
		numRelationDays.Value = 0
		cboHolidayList.Items.Clear()
		sbtnComplexPlusMinus.Value = False
	End Sub

	''' <summary>
	''' The selected date is kept in grpAddEditHoliday.Tag for btnSaveHoliday_Click; only dates
	''' owned by the selected list can be edited or deleted, and inherited ones stay read-only.
	''' </summary>
	Private Sub lstvHolidays_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvHolidays.SelectedIndexChanged
		If lstvHolidays.SelectedItems.Count > 0 Then
			Dim cd As EvroLor.Utils.CalendarDate = lstvHolidays.SelectedItems(0).Tag
			LoadCalendarDate(cd)
			grpAddEditHoliday.Tag = cd

			If CType(tvCountriesRegions.SelectedNode.Tag, EvroLor.Utils.Datelist).Dates.Contains(cd) Then
				grpAddEditHoliday.Enabled = True
				btnDateEdit.Enabled = True
				btnDateDelete.Enabled = True
			Else
				grpAddEditHoliday.Enabled = False
				btnDateEdit.Enabled = False
				btnDateDelete.Enabled = False
			End If
		Else
			ClearCalendarEntryPanel()
			grpAddEditHoliday.Tag = Nothing
			grpAddEditHoliday.Enabled = False
			btnDateEdit.Enabled = False
			btnDateDelete.Enabled = False
		End If

	End Sub

	''' <summary>
	''' Index i stands for month i + 1, for example index 2 for month 3; complex dates in "in month"
	''' mode store that number as ComplexMonth.
	''' </summary>
	Private Sub FillCboHolidayListWithMonths()
		cboHolidayList.Items.Clear()
		Dim currentMonth As Int32 = 0
		Dim monthDate As Date
		For currentMonth = 1 To 12
			monthDate = New DateTime(Now.Year, currentMonth, 1)
			cboHolidayList.Items.Add(monthDate.ToString("MMMM"))
		Next
		cboHolidayList.SelectedIndex = 0

	End Sub

	''' <summary>
	''' For "before"/"after" mode, every date of the selected list, inherited ones included, is
	''' offered with its date in the current year; each item's Tag holds the CalendarDate.
	''' </summary>
	Private Sub FillCboHolidayListWithHolidays()
		cboHolidayList.Items.Clear()
		If tvCountriesRegions.SelectedNode IsNot Nothing Then
			Dim dl As EvroLor.Utils.Datelist = tvCountriesRegions.SelectedNode.Tag
			cboHolidayList.Items.AddRange(dl.GetAllDates.Select(Function(cd As EvroLor.Utils.CalendarDate) As SimpleComboboxItem
																	Dim item As New SimpleComboboxItem
																	item.Text = cd.Name & " (" & cd.GetHolidayValue(Now.Year).ToShortDateString() & ")"
																	item.Tag = cd
																	Return item
																End Function).ToArray())
			If cboHolidayList.Items.Count > 0 Then
				cboHolidayList.SelectedIndex = 0
			End If
		End If
	End Sub

	''' <summary>
	''' Offers every date of the selected list as a reference for "related to other holiday",
	''' including the date being edited.
	''' </summary>
	Private Sub FillCboRelation()
		cboRelation.Items.Clear()
		If tvCountriesRegions.SelectedNode IsNot Nothing Then
			Dim dl As EvroLor.Utils.Datelist = tvCountriesRegions.SelectedNode.Tag
			For Each cd As EvroLor.Utils.CalendarDate In dl.GetAllDates()
				Dim cdci As CalendarDateComboItem = New CalendarDateComboItem(cd)
				cboRelation.Items.Add(cdci)
			Next
			If cboRelation.Items.Count > 0 Then
				cboRelation.SelectedIndex = 0
			End If
		End If
	End Sub


	''' <summary>
	''' Maps CalendarDateType to a type radio and its fields; signed offsets are split into an
	''' absolute number and a plus/minus switch where True means positive.
	''' </summary>
	Private Sub LoadCalendarDate(ByVal calDate As EvroLor.Utils.CalendarDate)
		ClearCalendarEntryPanel()
		FillCboRelation()

		txtName.Text = calDate.Name

		Select Case calDate.CalendarDateType
			Case "COMPLEX"
				rbtnComplex.Checked = True
				For Each item As SimpleComboboxItem In cboComplexWeekDay.Items
					Dim weekDay As DayOfWeek = CType(item.Tag, DayOfWeek)
					' Weekdays are matched by the integer value of DayOfWeek.
					If calDate.SwitchWeekDay1 = Convert.ToInt32(weekDay) Then
						cboComplexWeekDay.SelectedItem = item
						Exit For
					End If
				Next
				' A negative week offset means "before": for example -2 checks rbtnBefore and
				' shows 2 weeks. The holiday combo is refilled so that the related date can be
				' found in it by ID.
				If calDate.RelatedCalendarDate IsNot Nothing AndAlso calDate.RelatedCalendarDate.ID > 0 Then
					If calDate.CalendarWeekOffset < 0 Then
						rbtnBefore.Checked = True
					Else
						rbtnAfter.Checked = True
					End If
					FillCboHolidayListWithHolidays()
					For Each item As SimpleComboboxItem In cboHolidayList.Items
						If CType(item.Tag, EvroLor.Utils.CalendarDate).ID = calDate.RelatedCalendarDate.ID Then
							cboHolidayList.SelectedItem = item
						End If
					Next
					numComplexWeek.Value = Math.Abs(calDate.CalendarWeekOffset)
				End If
				' ComplexMonth 1 to 12 selects index ComplexMonth - 1, for example 12 selects the
				' last item.
				If calDate.ComplexMonth > 0 Then
					rbtnIn.Checked = True
					FillCboHolidayListWithMonths()
					cboHolidayList.SelectedIndex = calDate.ComplexMonth - 1
					numComplexWeek.Value = Math.Abs(calDate.CalendarWeekOffset)
				End If
				' Only a positive offset sets the switch to plus, so an offset of 0 shows as minus
				' with 0 days.
				If calDate.OffsetDaysSWD1 > 0 Then
					sbtnComplexPlusMinus.Value = True
				Else
					sbtnComplexPlusMinus.Value = False
				End If
				If calDate.OffsetDaysSWD1 <> 0 Then
					numComplexOffsetDays.Value = Math.Abs(calDate.OffsetDaysSWD1)
				Else
					numComplexOffsetDays.Value = 0
				End If
			' OffsetDays -2 shows as 2 with the switch on minus; 0 shows as plus.
			Case "RELATED_TO_EASTER"
				rbtnEaster.Checked = True
				numEasterDays.Value = Math.Abs(calDate.OffsetDays)
				If calDate.OffsetDays >= 0 Then
					sbtnEasterPlusMinus.Value = True
				Else
					sbtnEasterPlusMinus.Value = False
				End If
			Case "RELATED_TO_OTHER_HOLIDAY"
				rbtnRelation.Checked = True
				' Selects the combo item whose date has the same ID as the related date; without a
				' stored related date, the first item is used.
				If Not calDate.RelatedCalendarDate Is Nothing AndAlso calDate.RelatedCalendarDate.ID > 0 Then
					Dim cdci As CalendarDateComboItem = (From cdiitem As CalendarDateComboItem
							 In cboRelation.Items.OfType(Of CalendarDateComboItem)
							 Where cdiitem.CalDate.ID = calDate.RelatedCalendarDate.ID).First
					cboRelation.SelectedItem = cdci
				Else
					cboRelation.SelectedIndex = 0
				End If
				numRelationDays.Value = Math.Abs(calDate.OffsetDays)
				sbtnRelationPlusMinus.Value = calDate.OffsetDays >= 0
			Case "ROTATION"
				rbtnCycle.Checked = True
				' Shows the rule's date computed for the current year, not the stored DateValue.
				dtiCycle.Value = calDate.GetHolidayValue(Date.Today.Year)

				numDaysCase1.Value = Math.Abs(calDate.OffsetDaysSWD1)
				numDaysCase2.Value = Math.Abs(calDate.OffsetDaysSWD2)

				' Set Case 1
				If calDate.OffsetDaysSWD1 <> 0 Then
					chkCase1.CheckValue = True
					For Each item As SimpleComboboxItem In cboCase1.Items
						Dim weekDay As DayOfWeek = CType(item.Tag, DayOfWeek)
						If calDate.SwitchWeekDay1 = Convert.ToInt32(weekDay) Then
							cboCase1.SelectedItem = item
							Exit For
						End If
					Next
				End If
				' As with Easter, an offset of 0 shows as plus.
				If calDate.OffsetDaysSWD1 >= 0 Then
					sbtnCase1PlusMinus.Value = True
				Else
					sbtnCase1PlusMinus.Value = False
				End If

				' Set Case2 
				If calDate.OffsetDaysSWD2 <> 0 Then
					chkCase2.CheckValue = True
					For Each item As SimpleComboboxItem In cboCase2.Items
						Dim weekDay As DayOfWeek = CType(item.Tag, DayOfWeek)
						If calDate.SwitchWeekDay2 = Convert.ToInt32(weekDay) Then
							cboCase2.SelectedItem = item
							Exit For
						End If
					Next
				End If
				If calDate.OffsetDaysSWD2 >= 0 Then
					sbtnCase2PlusMinus.Value = True
				Else
					sbtnCase2PlusMinus.Value = False
				End If

			' Any type other than the four handled above is shown as a fixed date for the current
			' year.
			Case Else
				rbtnFixedDate.Checked = True
				dtiFixesDate.Value = calDate.GetHolidayValue(Date.Today.Year)
		End Select


		' 1 means not a holiday, 0 means a holiday without deduction, and any other value, such as
		' 0.5, means half a day.
		If calDate.VacationSubtractionValue = 1 Then
			rbtnNoHoliday.Checked = True
		ElseIf calDate.VacationSubtractionValue = 0 Then
			rbtnHolidayNoDeduction.Checked = True
		Else
			rbtnHalfDay.Checked = True
		End If

	End Sub

	''' <summary>
	''' Writes the editor state back into the CalendarDate held in grpAddEditHoliday.Tag (for an
	''' existing row, the same object as in the list), stores the list and its dates, then rebuilds
	''' the view and reselects the list and the date.
	''' </summary>
	Private Sub btnSaveHoliday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveHoliday.Click
		Me.Cursor = Cursors.WaitCursor
		Dim cd As EvroLor.Utils.CalendarDate = grpAddEditHoliday.Tag

		cd.Name = txtName.Text

		If rbtnComplex.Checked Then
			cd.CalendarDateType = "COMPLEX"
			cd.SwitchWeekDay1 = CType(DirectCast(cboComplexWeekDay.SelectedItem, SimpleComboboxItem).Tag, DayOfWeek)
			cd.CalendarWeekOffset = Convert.ToInt32(numComplexWeek.Value)
			If rbtnBefore.Checked Then
				' For example 3 weeks "before" is stored as -3.
				cd.CalendarWeekOffset = -1 * cd.CalendarWeekOffset
			End If
			If rbtnIn.Checked Then
				' Index 0 is stored as month 1; a month-based rule drops any related date.
				cd.ComplexMonth = cboHolidayList.SelectedIndex + 1
				cd.RelatedCalendarDate = Nothing
			Else
				cd.ComplexMonth = 0
				cd.RelatedCalendarDate = DirectCast(cboHolidayList.SelectedItem, SimpleComboboxItem).Tag
			End If

			' For example 2 days with the switch on minus is stored as -2.
			cd.OffsetDaysSWD1 = Convert.ToInt32(numComplexOffsetDays.Value) * If(sbtnComplexPlusMinus.Value, 1, -1)

		ElseIf rbtnEaster.Checked Then
			cd.CalendarDateType = "RELATED_TO_EASTER"
			cd.OffsetDays = Convert.ToInt32(numEasterDays.Value) * If(sbtnEasterPlusMinus.Value, 1, -1)
		ElseIf rbtnRelation.Checked Then
			cd.CalendarDateType = "RELATED_TO_OTHER_HOLIDAY"
			cd.RelatedCalendarDate = DirectCast(cboRelation.SelectedItem, CalendarDateComboItem).CalDate
			cd.OffsetDays = Convert.ToInt32(numRelationDays.Value) * If(sbtnRelationPlusMinus.Value, 1, -1)
		ElseIf rbtnCycle.Checked Then
			cd.CalendarDateType = "ROTATION"
			' In cycle mode, an unchecked case leaves that case's weekday and offset on cd as they
			' were.
			cd.DateValue = dtiCycle.Value

			' set first case
			If chkCase1.Checked Then
				cd.SwitchWeekDay1 = CType(DirectCast(cboCase1.SelectedItem, SimpleComboboxItem).Tag, DayOfWeek)
				cd.OffsetDaysSWD1 = Convert.ToInt32(numDaysCase1.Value) * If(sbtnCase1PlusMinus.Value, 1, -1)
			End If
			If chkCase2.Checked Then
				cd.SwitchWeekDay2 = CType(DirectCast(cboCase2.SelectedItem, SimpleComboboxItem).Tag, DayOfWeek)
				cd.OffsetDaysSWD2 = Convert.ToInt32(numDaysCase2.Value) * If(sbtnCase2PlusMinus.Value, 1, -1)
			End If
		Else
			cd.CalendarDateType = "FIXED_DATE"
			cd.DateValue = dtiFixesDate.Value
		End If

		' Inverse of the mapping at the end of LoadCalendarDate.
		If rbtnNoHoliday.Checked Then
			cd.VacationSubtractionValue = 1
		ElseIf rbtnHolidayNoDeduction.Checked Then
			cd.VacationSubtractionValue = 0
		Else
			cd.VacationSubtractionValue = 0.5D
		End If

		_selectedDateList = tvCountriesRegions.SelectedNode.Tag

		' ID 0 marks a date created by btnDateNew_Click that is not yet in the list.
		If cd.ID = 0 Then
			_selectedDateList.Dates.Add(cd)
		End If
		' The list is stored first; then every one of its dates is stored with the list's ID, and
		' the ID each call returns is written back, so a new date gets its stored ID.
		UM4.SetRegionDateList(_selectedDateList)

		For Each holiday As CalendarDate In _selectedDateList.Dates
			Dim cdid As ULong = UM4.SetRegionHoliday(holiday, _selectedDateList.DateListID)
			holiday.ID = cdid
		Next
		LoadHolidays()
		FillCboHolidayListWithMonths()

		' The rebuilt tree has new nodes, so the list is found again by name; FindNodeByText
		' returns a single node even if names repeat. Selecting it reloads the date rows through
		' tvCountriesRegions_SelectionChanged.
		Dim datelistnode As DevComponents.AdvTree.Node = tvCountriesRegions.FindNodeByText(_selectedDateList.DateListName, True)
		If datelistnode IsNot Nothing Then
			tvCountriesRegions.SelectedNode = datelistnode
		End If
		' cd is the same object that received its ID in the loop above, so a newly created date
		' can be selected by ID as well.
		If cd.ID > 0 Then
			For Each item As ListViewItem In lstvHolidays.Items
				If DirectCast(item.Tag, EvroLor.Utils.CalendarDate).ID = cd.ID Then
					item.Selected = True
				Else
					item.Selected = False
				End If
			Next
		End If
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub btnRegNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegNew.Click
		AddNewDatelistNode()

	End Sub

	Private Sub btnRegEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegEdit.Click
		If tvCountriesRegions.SelectedNode.Tag IsNot Nothing Then
			tvCountriesRegions.SelectedNode.BeginEdit()
		End If
	End Sub

	''' <summary>
	''' After deletion the tree is reloaded from UM4 rather than patched in place.
	''' </summary>
	Private Sub btnRegDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegDelete.Click
		If tvCountriesRegions.SelectedNode.Tag IsNot Nothing Then
			UM4.DeleteDateList(tvCountriesRegions.SelectedNode.Tag)
			_dateLists = UM4.GetHolidays()
			LoadHolidays()
		End If
	End Sub

	''' <summary>
	''' The new date is only held in the editor; btnSaveHoliday_Click adds it to the selected list
	''' when its ID is 0.
	''' </summary>
	Private Sub btnDateNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDateNew.Click
		Dim calDate As New EvroLor.Utils.CalendarDate
		calDate.DateValue = Date.Today
		grpAddEditHoliday.Enabled = True
		grpAddEditHoliday.Tag = calDate
		LoadCalendarDate(calDate)
	End Sub

	''' <summary>
	''' Every selected row is removed from the list in memory and deleted in UM4 by its ID; then the
	''' tree is rebuilt and the list reselected by name.
	''' </summary>
	Private Sub btnDateDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDateDelete.Click
		If MessageBox.Show(My.Resources.MSG_Confirm_RegionHolidayDelete, Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
			_selectedDateList = tvCountriesRegions.SelectedNode.Tag
			For Each item As System.Windows.Forms.ListViewItem In lstvHolidays.SelectedItems
				_selectedDateList.Dates.Remove(item.Tag)
				UM4.DeleteRegionHoliday(DirectCast(item.Tag, EvroLor.Utils.CalendarDate).ID)
			Next
			LoadHolidays()
			FillCboHolidayListWithMonths()
			Dim datelistnode As DevComponents.AdvTree.Node = tvCountriesRegions.FindNodeByText(_selectedDateList.DateListName, True)
			If datelistnode IsNot Nothing Then
				tvCountriesRegions.SelectedNode = datelistnode
			End If
		End If
	End Sub

	''' <summary>
	''' The three mode radios share cboHolidayList: "in" lists months, while "before" and "after"
	''' list holidays.
	''' </summary>
	Private Sub rbtnIn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnIn.CheckedChanged
		If rbtnIn.Checked Then
			FillCboHolidayListWithMonths()
		End If
	End Sub

	Private Sub rbtnAfter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnAfter.CheckedChanged
		If rbtnAfter.Checked Then
			FillCboHolidayListWithHolidays()
		End If
	End Sub

	Private Sub rbtnBefore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnBefore.CheckedChanged
		If rbtnBefore.Checked Then
			FillCboHolidayListWithHolidays()
		End If
	End Sub

	''' <summary>
	''' Commits a renamed list: empty or unchanged names are ignored. Otherwise the list is stored
	''' and gets the returned ID, then it is added to _dateLists if it is top-level and not already
	''' present, or added to the Children of the list whose ID matches its parent's.
	''' </summary>
	Private Sub tvCountriesRegions_AfterCellEdit(ByVal sender As Object, ByVal e As DevComponents.AdvTree.CellEditEventArgs) Handles tvCountriesRegions.AfterCellEdit
		If Not tvCountriesRegions.SelectedNode Is Nothing AndAlso tvCountriesRegions.SelectedNode.Tag.GetType = GetType(EvroLor.Utils.Datelist) Then
			Dim holidaylist As EvroLor.Utils.Datelist = tvCountriesRegions.SelectedNode.Tag
			If Not e.Cell Is Nothing AndAlso (Not e.NewText.Trim = String.Empty And Not e.NewText = holidaylist.DateListName) Then
				holidaylist.DateListName = e.NewText
				holidaylist.DateListID = UM4.SetRegionDateList(holidaylist)
				If holidaylist.Parent Is Nothing OrElse holidaylist.Parent.DateListID = 0 Then
					Dim fl As Boolean = False
					For Each _cdl As EvroLor.Utils.Datelist In _dateLists
						If _cdl.DateListID = holidaylist.DateListID Then
							fl = True
							Exit For
						End If
					Next
					If Not fl Then
						_dateLists.Add(holidaylist)
					End If
				Else

					' get the list of holidaylists sequential 
					Dim allLists As New EvroLor.Utils.DateListCollection()
					' The tree is flattened so that a parent at any depth can be found by ID.
					For Each cdl As EvroLor.Utils.Datelist In _dateLists
						allLists.AddRange(GetSequencialHolidayLists(cdl))
					Next

					' Walk through the list of DateListCollections
					For Each cdl As EvroLor.Utils.Datelist In allLists
						If cdl.DateListID = holidaylist.Parent.DateListID Then
							cdl.Children.Add(holidaylist)
							Exit For
						End If
					Next
				End If

				_selectedDateList = holidaylist
			End If
		End If
	End Sub

	''' <summary>
	''' Pre-order flattening: a list A with child B, where B has child C, gives A, B, C.
	''' </summary>
	Private Function GetSequencialHolidayLists(ByVal dl As EvroLor.Utils.Datelist) As EvroLor.Utils.DateListCollection
		Dim result As New EvroLor.Utils.DateListCollection()
		result.Add(dl)
		For Each cdl As EvroLor.Utils.Datelist In dl.Children
			result.AddRange(GetSequencialHolidayLists(cdl))
		Next
		Return result
	End Function

	''' <summary>
	''' Imports an iCalendar file line by line, reading only lines that start with BEGIN/END:VEVENT,
	''' DTSTART, DTEND, SUMMARY or URL, and turns each event into a fixed-date entry of a new list
	''' under the tree.
	''' </summary>
	Private Sub btnImportiCal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportiCal.Click
		Dim ofd As New OpenFileDialog
		If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
			' Get all lines of the text file.
			Dim filepath As String = ofd.FileName
			Dim lines As IEnumerable(Of String) = IO.File.ReadLines(filepath)
			Dim taggedTimeSpans As New LinkedList(Of TaggedTimeSpan)
			Dim dateformat = "yyyyMMdd"
			Dim insideEvent As Boolean = False

			For Each line As String In lines
				If line.StartsWith("BEGIN:VEVENT") Then
					taggedTimeSpans.AddLast(New TaggedTimeSpan)
					insideEvent = True
				ElseIf line.StartsWith("END:VEVENT") Then
					'correct Enddate Problem
					If taggedTimeSpans.Last.Value.Url.Contains("http://www.schulferien.org") OrElse taggedTimeSpans.Last.Value.Url.Contains("http://www.schulferien.eu") Then
						taggedTimeSpans.Last.Value.EndDate = taggedTimeSpans.Last.Value.EndDate.AddDays(-1)
					End If
					insideEvent = False
				ElseIf line.StartsWith("DTEND") Then
					If insideEvent Then
						' Takes the text after the first colon and cuts it at "T", so a value of
						' the form yyyyMMddThhmmss keeps only its first eight digits.
						Dim lineValue As String = line.Substring(line.IndexOf(":") + 1)
						If lineValue.Contains("T") Then lineValue = lineValue.Substring(0, lineValue.IndexOf("T"))
						taggedTimeSpans.Last.Value.EndDate = DateTime.ParseExact(lineValue, dateformat, Nothing)
					End If
				ElseIf line.StartsWith("DTSTART") Then
					If insideEvent Then
						Dim lineValue As String = line.Substring(line.IndexOf(":") + 1)
						If lineValue.Contains("T") Then lineValue = lineValue.Substring(0, lineValue.IndexOf("T"))
						taggedTimeSpans.Last.Value.StartDate = DateTime.ParseExact(lineValue, dateformat, Nothing)
					End If
				ElseIf line.StartsWith("SUMMARY") Then
					If insideEvent Then
						Dim lineValue As String = line.Substring(line.IndexOf(":") + 1)
						' Escaped semicolons are protected with a placeholder before the text is
						' cut at the first plain ";": for example "A\;B;C" becomes "A;B".
						lineValue = lineValue.Replace("\;", "%,%")
						If lineValue.Contains(";") Then lineValue = lineValue.Substring(0, lineValue.IndexOf(";"))
						taggedTimeSpans.Last.Value.Tag = lineValue.Replace("\", "").Replace("%,%", ";")
					End If
				ElseIf line.StartsWith("URL") Then
					If insideEvent Then
						Dim lineValue As String = line.Substring(line.IndexOf(":") + 1)
						taggedTimeSpans.Last.Value.Url = lineValue
					End If
				End If
			Next

			' The imported list goes under the displayed root node, or under the first top-level
			' node if there is none.
			Dim Parent = tvCountriesRegions.DisplayRootNode
			If Parent Is Nothing Then Parent = tvCountriesRegions.Nodes(0)

			Dim holidaylist As New EvroLor.Utils.Datelist(0, String.Empty)

			' The list name is the file name without its folder and extension, with "_" turned
			' into spaces and "#" into ":": for example "C:\x\Region_A.ics" gives "Region A".
			holidaylist.DateListName = filepath.Substring(filepath.LastIndexOf("\") + 1, filepath.LastIndexOf(".") - 1 - filepath.LastIndexOf("\")).Replace("_", " ").Replace("#", ":")
			holidaylist.Parent = CType(Me.Parent.Tag, EvroLor.Utils.Datelist)

			' Each event becomes a FIXED_DATE at its start date; the parsed end date is not
			' carried over.
			For Each item As TaggedTimeSpan In taggedTimeSpans
				Dim ncd As New CalendarDate()
				ncd.Name = item.Tag
				ncd.DateValue = item.StartDate
				ncd.CalendarDateType = "FIXED_DATE"
				holidaylist.Dates.Add(ncd)
			Next

			Dim nu_node As New DevComponents.AdvTree.Node(holidaylist.DateListName)
			nu_node.Tag = holidaylist
			Parent.Nodes.Add(nu_node)

			' The imported list is only put into name editing here; it is stored when the name is
			' committed in tvCountriesRegions_AfterCellEdit.
			tvCountriesRegions.SelectedNode = nu_node
			nu_node.BeginEdit()
		End If
	End Sub

	''' <summary>
	''' Same steps as the docked branch of btnCancel_Click.
	''' </summary>
	Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis
		My.Settings.UM4_UI_PopUp_Holidays = _poppedupvalue
		My.Settings.Save()
		_openedvalue = False
		RaiseEvent OnClose(False, _poppedupvalue)
	End Sub

	Public ReadOnly Property PoppedUp As Boolean Implements IPopUpAblePanel.PoppedUp
		Get
			Return _poppedupvalue
		End Get
	End Property

	Public Property Opened() As Boolean Implements IPopUpAblePanel.Opened
		Get
			Return _openedvalue
		End Get
		Set(value As Boolean)
			_openedvalue = value
		End Set
	End Property

	Public Event PanelPopOut(sender As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopOut
	Public Event PanelPopIn(sender As IPopUpAblePanel) Implements IPopUpAblePanel.PanelPopIn

	''' <summary>
	''' Pop-in: flips and saves the state, closes the host form, then raises PanelPopIn so the owner
	''' can dock the panel again.
	''' </summary>
	Private Sub btnPopUpIn_Click(sender As Object, e As EventArgs) Handles btnPopUpIn.Click
		_poppedupvalue = Not _poppedupvalue
		My.Settings.UM4_UI_PopUp_Holidays = _poppedupvalue
		My.Settings.Save()
		btnPopUpIn.Visible = False
		btnPopUpOut.Visible = True
		Me.FindForm.Close()
		RaiseEvent PanelPopIn(Me)
	End Sub

	''' <summary>
	''' Pop-out: flips and saves the state, then raises PanelPopOut; hosting the panel in a form is
	''' up to the handler.
	''' </summary>
	Private Sub btnPopUpOut_Click(sender As Object, e As EventArgs) Handles btnPopUpOut.Click
		_poppedupvalue = Not _poppedupvalue
		My.Settings.UM4_UI_PopUp_Holidays = _poppedupvalue
		My.Settings.Save()
		btnPopUpIn.Visible = True
		btnPopUpOut.Visible = False
		RaiseEvent PanelPopOut(Me)
	End Sub


	''' <summary>
	''' This class is an implementation of the 'IComparer' interface.
	''' </summary>
	Private Class mixedListViewItemComparer
		Implements System.Collections.IComparer

		''' <summary>
		''' Index of the sub-item compared; the order decides whether the result is inverted.
		''' </summary>
		Private column As Integer
		Private order As SortOrder

		'''<summary>
		''' Class constructor. Initializes various elements
		'''</summary>
		Public Sub New()
			' Initialize the column to '0'.
			column = 0

			' Initialize the sort order to 'ascending'.
			order = SortOrder.Ascending
		End Sub

		Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
			Me.column = column
			Me.order = order
		End Sub

		'''<summary>
		''' This method is inherited from the IComparer interface. It compares the two objects passed,
		''' as dates when both values are dates and as text otherwise.
		'''</summary>
		'''<param name="x">First object to be compared</param>
		'''<param name="y">Second object to be compared</param>
		'''<returns>The result of the comparison. "0" if equal, negative if 'x' is less than 'y' and positive
		''' if 'x' is greater than 'y'</returns>
		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

			Dim result As Integer

			' Values that both parse as dates are compared as dates, because short dates in
			' day-first form would sort wrongly as text; any other pair, including a date against
			' plain text, is compared as text.
			If IsDate(DirectCast(x, ListViewItem).SubItems(column).Text) AndAlso IsDate(DirectCast(y, ListViewItem).SubItems(column).Text) Then
				Dim d1, d2 As DateTime
				d1 = DateTime.Parse(DirectCast(x, ListViewItem).SubItems(column).Text)
				d2 = DateTime.Parse(DirectCast(y, ListViewItem).SubItems(column).Text)

				result = DateTime.Compare(d1, d2)
			Else
				result = String.Compare(DirectCast(x, ListViewItem).SubItems(column).Text,
								DirectCast(y, ListViewItem).SubItems(column).Text)
			End If

			' Determine whether the sort order is descending.
			If (order = SortOrder.Descending) Then
				' Invert the value returned by the comparison.
				result *= -1
			End If

			' Return the result of the comparison.
			Return result
		End Function

	End Class

	''' <summary>
	''' The first click sorts ascending, and later clicks alternate between descending and
	''' ascending; assigning a new sorter makes the ListView sort again by the clicked column.
	''' </summary>
	Private Sub lstvHolidays_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lstvHolidays.ColumnClick
		Select Case lstvHolidays.Sorting
			Case SortOrder.None
				lstvHolidays.Sorting = SortOrder.Ascending
			Case SortOrder.Ascending
				lstvHolidays.Sorting = SortOrder.Descending
			Case SortOrder.Descending
				lstvHolidays.Sorting = SortOrder.Ascending
		End Select
		lstvHolidays.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstvHolidays.Sorting)

	End Sub

	Private Sub btnCancelHoliday_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelHoliday.Click

	End Sub

	''' <summary>
	''' Recomputes the shown dates for the new preview year, except while Load is running.
	''' </summary>
	Private Sub numPreviewYear_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numPreviewYear.ValueChanged
		If Not _init Then
			RefreshHolidayList()
		End If
	End Sub

End Class
