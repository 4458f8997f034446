' Loads and saves the logged user's timeline and entry-list display options, and connects the main
' timeline's events to dialogs for entry properties, new applications, user settings and datebars.
' After those dialogs report a change, the timeline and employee panel are refreshed. Per-user
' options are read through UM4.GetUserSettings, keyed by the logged user's ID. Several of them
' fall back to a My.Settings default when the stored text is not a Boolean, and that default is
' written back for later loads. Dialog events such as Saved are routed to DateListEdited,
' CalendarEntryChanged or UserSaved, which store the change and then reload or redraw the
' timeline. Two shared functions copy a license file into and out of the License table, using the
' connection string from the exe configuration.
Imports EvroLor.Utils
Imports EvroLor.Usermanagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.Common

Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


#Region "ACCESSORS"

#Region "DECLARATION"

#End Region

#End Region

#Region "PRIVATE SUBS"

    ''' <summary>
    ''' TryParse writes straight into each timeline property. When parsing fails because the value
    ''' is missing or not Boolean text, the My.Settings default overwrites the property and is
    ''' stored for the user as its ToString text. For example, a stored "True" for UM4_ShowProjects
    ''' sets ShowProjects to True. A stored "yes" fails the parse, so My.Settings.UM4_ShowProjects
    ''' is used and saved.
    ''' </summary>
    Private Sub LoadSettings()
        If Not Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowSubstitutions"), timeLineMain.ShowSubstitutions) Then
            timeLineMain.ShowSubstitutions = My.Settings.UM4_ShowSubstitutions
            UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowSubstitutions", My.Settings.UM4_ShowSubstitutions.ToString)
        End If

        ' The stored key, the timeline property and the My.Settings default all have different
        ' names here. Renaming the key text would orphan values that users have already stored.
        If Not Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowRejectedEntries"), timeLineMain.ShowDismissed) Then
            timeLineMain.ShowDismissed = My.Settings.UM4_ShowCanceledEntries
            UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowRejectedEntries", My.Settings.UM4_ShowCanceledEntries.ToString)
        End If

        If Not Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowProjects"), timeLineMain.ShowProjects) Then
            timeLineMain.ShowProjects = My.Settings.UM4_ShowProjects
            UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowProjects", My.Settings.UM4_ShowProjects.ToString)
        End If

        ' The value is stored under UM4_ShowEntryEscapeDate but drives MarkEntryAndExpiry. The key
        ' text must stay as it is so that existing stored values still match.
        If Not Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowEntryEscapeDate"), timeLineMain.MarkEntryAndExpiry) Then
            timeLineMain.MarkEntryAndExpiry = My.Settings.UM4_DetectDayOfEntryAndSeparation
            UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowEntryEscapeDate", My.Settings.UM4_DetectDayOfEntryAndSeparation.ToString)
        End If

        If Not Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowPersonalNumber"), timeLineMain.ShowPersonalNr) Then
            timeLineMain.ShowPersonalNr = My.Settings.UM4_DisplayPersonalNumbers
            UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowPersonalNumber", My.Settings.UM4_DisplayPersonalNumbers.ToString)
        End If

        ' Unlike the five options above, a missing or unparseable value here falls back to False,
        ' and nothing is written back for the user.
        Dim _ShowCommentMarkers As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_ShowCommentMarkers"), _ShowCommentMarkers) Then
            timeLineMain.ShowCommentMarkers = _ShowCommentMarkers
        Else
            timeLineMain.ShowCommentMarkers = False
        End If

        ' This key and the next are the only ones that SaveSettings writes back, so the entry-list
        ' filters round-trip between sessions.
        Dim _ShowTimelineOnly As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_PCE_Current_ShowTimeLineOnly"), _ShowTimelineOnly) Then
            pnlCurrentEntryList.ShowTimelineOnly = _ShowTimelineOnly
        Else
            pnlCurrentEntryList.ShowTimelineOnly = False
        End If

        Dim _ShowSelectedYearOnly As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_PCE_Current_ShowCurrentYearOnly"), _ShowSelectedYearOnly) Then
            pnlCurrentEntryList.ShowSelectedYearOnly = _ShowSelectedYearOnly
        Else
            pnlCurrentEntryList.ShowSelectedYearOnly = False
        End If

        ' The quick access toolbar layout comes from application settings, not from per-user
        ' settings, and SaveSettings writes it back to the same place.
        ribControlMain.QatLayout = My.Settings.UM4_QuickAccessToolbar_Layout
    End Sub

    ''' <summary>
    ''' Only the two entry-list filters are stored per user here; the timeline display flags read in
    ''' LoadSettings are not written back. The toolbar layout goes to My.Settings. The employee
    ''' panel then stores its own settings.
    ''' </summary>
    Private Sub SaveSettings()
        UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_PCE_Current_ShowTimeLineOnly", pnlCurrentEntryList.ShowTimelineOnly.ToString)
        UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_PCE_Current_ShowCurrentYearOnly", pnlCurrentEntryList.ShowSelectedYearOnly.ToString)

        My.Settings.UM4_QuickAccessToolbar_Layout = ribControlMain.QatLayout
        pnlEmployeeInformation.SaveSettings()
    End Sub

#Region "TIMELINE"

    ''' <summary>
    ''' opens the properties of the selected entry
    ''' </summary>
    ''' <param name="entry">the entry</param>
    Private Sub timeLineMain_PropertiesSelected(ByVal entry As CalendarEntry) Handles timeLineMain.PropertiesSelected
        ' Deleting from the properties dialog is routed to timeLineMain_CancelEntry. A
        ' recalculated entry is wrapped in a one-item CalendarEntryList so that it takes the same
        ' CalendarEntryChanged path as saves of several entries.
        Dim ep As New FormEntryProperties
        ep.Entry = entry
        ep.Text = My.Resources.WORD_PropertiesOf & ": " & entry.Type.AbsName
        AddHandler ep.EntryDeleted, AddressOf timeLineMain_CancelEntry
        AddHandler ep.EntryRecalculated, Sub(calentry As CalendarEntry)
                                             CalendarEntryChanged(New CalendarEntryList From {calentry})
                                         End Sub
        ep.ShowDialog()
    End Sub

    ''' <summary>
    ''' shows a calendarentryform to the logged user to make an entry in his account
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">arguments</param>
    Private Sub btnApplicationFor_Click(sender As Object, e As EventArgs) Handles btnApplicationFor.Click
        ' The new entry starts as a one-day range on today for the logged user, and the users
        ' currently selected in the timeline are passed along. Saves feed CalendarEntryChanged.
        ' After the modal dialog closes, the form is reactivated and pending entry messages are
        ' shown.
        Dim frmEntryForm As New FormSetCalendarEntry(New CalendarEntry(Date.Today, Date.Today) With {.User = UM4.LoggedUser}, timeLineMain.SelectedUsers)
        AddHandler frmEntryForm.SaveClicked, AddressOf CalendarEntryChanged
        frmEntryForm.ShowDialog()
        Me.Activate()
        ShowEntryMessages()
    End Sub

    ''' <summary>
    ''' on doubleclick of a user in the timeline, the usersettings form is shown
    ''' </summary>
    ''' <param name="u">the user</param>
    Private Sub timeLineMain_UserDoubleClick(ByVal u As AbsenceUser) Handles timeLineMain.UserDoubleClick
        ' The rules are tried in order, and the first match opens the user form. They are: an
        ' authenticated logged user with ID 0; anyone holding UM_ADM_USERS; and a user at org unit
        ' level 2 editing their own record while LEADER_MAY_EDIT_OWN_PROPS is "1". Any other case
        ' falls through to the checks for editing another user.
        If CType(UM4.LoggedUser, User).ID = 0 AndAlso CType(UM4.LoggedUser, User).Authenticated Then
            OpenSetUser(u)

        ElseIf CType(UM4.LoggedUser, User).HasAuthorisation("UM_ADM_USERS") Then
            OpenSetUser(u)
            Me.Activate()

        ElseIf (UM4.GetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS") = "1") AndAlso
            (CType(u, User).ID = CType(UM4.LoggedUser, User).ID) AndAlso
            CType(UM4.LoggedUser, User).OrgUnitLevel = 2 Then
            OpenSetUser(u)

        Else
            ' When LEADER_MAY_EDIT_EMP_PROPS is "1" and another user was clicked, that user's unit
            ' is looked up in the logged user's authorised unit trees. A level of 2 there opens
            ' the form and skips the next check. A lookup exception is only logged and leaves the
            ' unit Nothing, so this branch opens nothing.
            If (UM4.GetGlobalParameter("LEADER_MAY_EDIT_EMP_PROPS") = "1") AndAlso (CType(u, User).ID <> CType(UM4.LoggedUser, User).ID) Then
                Dim _orgUnit As AbsenceOrganisationalUnit = Nothing
                Try
                    _orgUnit = CType(UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(CType(u, User).OrgUnit.ID), AbsenceOrganisationalUnit)
                Catch ex As Exception
                    Log.Error(ex.Message)
                End Try
                If _orgUnit IsNot Nothing Then
                    If _orgUnit.OrgUnitLevelOfLoggedUser = 2 Then
                        OpenSetUser(u)
                        Exit Sub
                    End If
                End If
            End If

            ' This is the second check for another user: with TA_CAN_EDIT_EMPS at "1", a level of
            ' 1 in the user's unit opens the form. Both parameters are compared with the exact
            ' text "1", so any other value disables the branch.
            If (UM4.GetGlobalParameter("TA_CAN_EDIT_EMPS") = "1") AndAlso (CType(u, User).ID <> CType(UM4.LoggedUser, User).ID) Then
                Dim _orgUnit As AbsenceOrganisationalUnit = Nothing
                Try
                    _orgUnit = CType(UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(CType(u, User).OrgUnit.ID), AbsenceOrganisationalUnit)
                Catch ex As Exception
                    Log.Error(ex.Message)
                End Try
                If _orgUnit IsNot Nothing Then
                    If _orgUnit.OrgUnitLevelOfLoggedUser = 1 Then
                        OpenSetUser(u)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' opens the usersettings form for a user
    ''' </summary>
    ''' <param name="u">the user</param>
    Private Sub OpenSetUser(ByVal u As AbsenceUser)
        ' The wait cursor covers only building the form and loading the flattened authorised
        ' units, and it is reset before the modal dialog opens. The handlers route saves to
        ' UserSaved, year data changes to the employee panel refresh, and entry changes to
        ' CalendarEntryChanged.
        Me.Cursor = Cursors.WaitCursor
        Dim frmSetUser As New FormSetUser(u)
        frmSetUser.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
        AddHandler frmSetUser.Saved, AddressOf UserSaved
        AddHandler frmSetUser.YearDataChanged, AddressOf pnlEmployeeInformation.RefreshInformation
        AddHandler frmSetUser.EntriesChanged, AddressOf CalendarEntryChanged
        Me.Cursor = Cursors.Default
        frmSetUser.ShowDialog()
        Me.Activate()
    End Sub

    ''' <summary>
    ''' recalculates employee information after a user has been saved and shows the user with its data with or without birthdays and jubilees
    ''' </summary>
    ''' <param name="e">the calculated user</param>
    Private Sub UserSaved(e As User)
        ' Birthdays are shown unless SHOW_BIRTHDAYS is exactly "0". Jubilees follow SHOW_JUBILEES
        ' when it is "0" or "1"; any other text copies the birthday choice. For example,
        ' SHOW_BIRTHDAYS "1" with SHOW_JUBILEES "2" shows both birthdays and jubilees.
        Me.Cursor = Cursors.WaitCursor
        If UM4.GetGlobalParameter("SHOW_BIRTHDAYS") = "0" Then
            timeLineMain.ShowBirthdays = False
        Else
            timeLineMain.ShowBirthdays = True
        End If

        Dim _showJubilees As String = UM4.GetGlobalParameter("SHOW_JUBILEES")
        If _showJubilees = "0" Then
            timeLineMain.ShowJubilees = False
        ElseIf _showJubilees = "1" Then
            timeLineMain.ShowJubilees = True
        Else
            timeLineMain.ShowJubilees = timeLineMain.ShowBirthdays
        End If

        ' The saved user's Normal row is collected first and removed after the loop, because
        ' removing items from a collection while enumerating it can invalidate the enumerator.
        ' Only the first matching Normal entry is taken, so rows of other user types with the same
        ' ID stay.
        Dim _toRemove As New List(Of AbsenceUser)
        For Each u2 As AbsenceUser In timeLineMain.Users
            If u2.ID = e.ID AndAlso u2.UserType = UnitUserType.Normal Then
                _toRemove.Add(u2)
                Exit For
            End If
        Next
        For Each u3 As AbsenceUser In _toRemove
            timeLineMain.Users.Remove(u3)
            timeLineMain.removeUserRows(u3)
        Next
        ' Once the old row is gone, the visible date range is rebuilt and the control is fully
        ' reloaded so the saved user's fresh data appears. The sort order from the user's settings
        ' is then reapplied.
        UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, False)
        timeLineMain.FullReload()
        SortTimeLine()
        pnlEmployeeInformation.RefreshInformation()
        Me.Cursor = Cursors.Default
    End Sub


#Region "DATELISTS"

    ''' <summary>
    ''' opens the window to add an entry to a datebar for the selected dates
    ''' </summary>
    ''' <param name="dateBar">the relevant datelist</param>
    Private Sub timeLineMain_SetDatelist(ByVal dateBar As Datelist) Handles timeLineMain.AddDatebarEntry
        ' Only users holding UM_DATEBARS_ADMINISTRATION get the dialog; for anyone else nothing
        ' happens. The range runs from the first to the last element of SelectedDates, which
        ' relies on the selection being in date order. With no selection, the range is today only.
        If CType(UM4.LoggedUser, User).HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
            Dim frmEditDatebar As New FormEditDatebar
            frmEditDatebar.DateLst = CType(dateBar, Datelist)
            If timeLineMain.SelectedDates.Count > 0 Then
                frmEditDatebar.StartDate = timeLineMain.SelectedDates(0)
                frmEditDatebar.EndDate = timeLineMain.SelectedDates(timeLineMain.SelectedDates.Count - 1)
            Else
                frmEditDatebar.StartDate = Date.Today
                frmEditDatebar.EndDate = Date.Today
            End If
            AddHandler frmEditDatebar.Saved, AddressOf DateListEdited
            frmEditDatebar.ShowDialog()
            pnlEmployeeInformation.RefreshInformation()
            Me.Activate()
        End If
    End Sub

    ''' <summary>
    ''' opens the edit form for a datebar
    ''' </summary>
    ''' <param name="dateBar">the datebar to be edited</param>
    ''' <param name="dateBarEntry">the entry to be edited</param>
    Private Sub timeLineMain_EditDatelistEntry(ByVal dateBar As Datelist, ByVal dateBarEntry As CalendarDateRange) Handles timeLineMain.EditDatebarEntry
        ' Editing and deleting, unlike adding, also admit the user with ID 0 regardless of
        ' authorisation. The existing range is passed as OriginalCalendarDateRange, and saving
        ' goes through DateListEdited.
        If CType(UM4.LoggedUser, User).ID = 0 OrElse CType(UM4.LoggedUser, User).HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
            Dim frmEditDatebar As New FormEditDatebar With {.DateLst = dateBar, .OriginalCalendarDateRange = dateBarEntry}
            AddHandler frmEditDatebar.Saved, AddressOf DateListEdited
            frmEditDatebar.ShowDialog()
            pnlEmployeeInformation.RefreshInformation()
            Me.Activate()
        End If
    End Sub

    ''' <summary>
    ''' shows a messagebox to confirm deletion of a datebar entry
    ''' </summary>
    ''' <param name="dateBar">the datebar to delete an entry from</param>
    ''' <param name="dateBarEntry">the entry to be deleted</param>
    Private Sub timeLineMain_DeleteDatelistEntry(ByVal dateBar As Datelist, ByVal dateBarEntry As CalendarDateRange) Handles timeLineMain.DeleteDatebarEntry
        If CType(UM4.LoggedUser, User).ID = 0 OrElse CType(UM4.LoggedUser, User).HasAuthorisation("UM_DATEBARS_ADMINISTRATION") Then
            Dim _res As DialogResult = MessageBox.Show(My.Resources.MSG_Confirm_DatebarEntriesDelete, Application.ProductName, MessageBoxButtons.YesNo)
            If _res = Windows.Forms.DialogResult.Yes Then
                ' Removes every date whose value lies between the entry's start and end, both ends
                ' included. For example, an entry from day 3 to day 5 removes days 3, 4 and 5. The
                ' shortened list is then stored and redrawn through DateListEdited.
                dateBar.Dates.RemoveAll(Function(x As CalendarDate) x.DateValue >= dateBarEntry.StartDate.DateValue AndAlso x.DateValue <= dateBarEntry.EndDate.DateValue)
                DateListEdited(dateBar)
            End If
        End If
    End Sub

    ''' <summary>
    ''' opens the datebar window for the given organisational unit
    ''' </summary>
    ''' <param name="orgUnit">the org unit to 'bind' the dateBar to</param>
    Private Sub timeLineMain_AddDatebar(ByVal orgUnit As EvroLor.UserManagement.OrganisationalUnit) Handles timeLineMain.AddDatebar
        ' The datebar manager opens modeless, starting at the given unit. Its RefreshDateLists
        ' event keeps the timeline in step while both windows stay open.
        Dim dateBarsForm As New FormDatebars
        dateBarsForm.StartOrgUnit = orgUnit
        AddHandler dateBarsForm.RefreshDateLists, AddressOf RefreshDateLists
        dateBarsForm.Show()
    End Sub

    ''' <summary>
    ''' opens the edit form for a datebar
    ''' </summary>
    ''' <param name="dateBar">the datebar to be edited</param>
    Private Sub timeLineMain_EditDatebar(ByVal dateBar As Datelist) Handles timeLineMain.EditDatebar
        ' Edits the definition of the datebar itself rather than its dates, in a modal dialog. A
        ' save is routed through DateListEdited so that the store and the timeline row are updated
        ' together.
        Dim _setDatebarsFrm As New FormSetDatebar
        Dim _dl As Datelist = dateBar
        _setDatebarsFrm.EditDateList = _dl
        AddHandler _setDatebarsFrm.Saved, AddressOf DateListEdited
        _setDatebarsFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' removes a datebar from the hierachy.
    ''' </summary>
    ''' <param name="orgUnit">the orgunit (probably an auth orgunit)</param>
    ''' <param name="dateBar">the datebar</param>
    Private Sub timeLineMain_HideDatebar(ByVal orgUnit As EvroLor.UserManagement.OrganisationalUnit, ByVal dateBar As Datelist) Handles timeLineMain.HideDatebar
        ' A plain OrganisationalUnit is loaded by ID as an AbsenceOrganisationalUnit, because only
        ' that type exposes Datelists. The unit's datelist assignments are then cleared, and every
        ' list except the hidden one, matched by DateListID, is assigned again. Finally the row is
        ' taken out of the timeline.
        Dim _orgUnit As AbsenceOrganisationalUnit
        If TypeOf orgUnit Is AbsenceOrganisationalUnit Then
            _orgUnit = CType(orgUnit, AbsenceOrganisationalUnit)
        Else
            _orgUnit = UM4.GetOrganisationalUnitByIDLight(orgUnit.ID)
        End If
        UM4.ClearOrganisationalUnitDateLists(orgUnit)
        For Each dl As Datelist In _orgUnit.Datelists
            If dl.DateListID <> dateBar.DateListID Then
                UM4.SetDateListToOrganisationalUnit(_orgUnit, dl)
            End If
        Next
        timeLineMain.RemoveDateList(orgUnit, dateBar)
    End Sub

    ''' <summary>
    ''' saves the datelist and updates it in the timeline
    ''' </summary>
    ''' <param name="dl">the datelist being set</param>
    Private Sub DateListEdited(ByVal dl As Datelist, Optional ByVal stringthatwillbeignoredandthatonlyexistsinordertoignoreit As String = Nothing)
        ' The optional second parameter is never read. It only lets this method subscribe to
        ' events whose signature adds a string after the datelist, as well as to events that pass
        ' the datelist alone.
        Me.Cursor = Cursors.WaitCursor
        UM4.SetDateList(dl)
        timeLineMain.UpdateDateList(dl)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' sets the datelist and checks for birthdays/jubilees and refreshes
    ''' </summary>
    ''' <param name="dl">the datelist being set</param>
    Private Sub DatelistSaved(ByVal dl As Datelist)
        ' Stores the list, re-evaluates birthday and jubilee visibility by the same rules as
        ' UserSaved, then fully reloads the timeline and refreshes the employee panel.
        UM4.SetDateList(dl)
        If UM4.GetGlobalParameter("SHOW_BIRTHDAYS") = "0" Then
            timeLineMain.ShowBirthdays = False
        Else
            timeLineMain.ShowBirthdays = True
        End If

        Dim _showJubilees As String = UM4.GetGlobalParameter("SHOW_JUBILEES")
        If _showJubilees = "0" Then
            timeLineMain.ShowJubilees = False
        ElseIf _showJubilees = "1" Then
            timeLineMain.ShowJubilees = True
        Else
            timeLineMain.ShowJubilees = timeLineMain.ShowBirthdays
        End If
        timeLineMain.FullReload()
        pnlEmployeeInformation.RefreshInformation()
    End Sub

#End Region

#End Region

#Region "QUICKSEARCH USER"

    ''' <summary>
    ''' searches for a user on click of the search button
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">arguments</param>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Setting UserFilter to the search box text filters the timeline's users.
        timeLineMain.UserFilter = txtSearchUser.Text
    End Sub

    Private Sub txtSearchUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUser.KeyDown
        ' Return in the search box applies the same filter as the search button.
        If e.KeyCode = Windows.Forms.Keys.Return Then
            timeLineMain.UserFilter = txtSearchUser.Text
        End If
    End Sub

    Private Sub txtSearchUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUser.KeyDown
        ' Escape clears the filter by setting it to an empty string.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            timeLineMain.UserFilter = String.Empty
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The entry lists are always refreshed. The visible range's timeline data is rebuilt only when
    ''' ActualStatus is the text "CANCELATION". Availability, graphics and the employee figures are
    ''' refreshed in every case.
    ''' </summary>
    Private Sub pnlCurrentEntryList_EntryChanged(entry As CalendarEntry) Handles pnlCurrentEntryList.EntryChanged
        pnlCurrentEntryList.RefreshEntryLists()
        If entry.ActualStatus = "CANCELATION" Then
            UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, False)
        End If
        timeLineMain.RefreshAvailability()
        timeLineMain.RefreshGraphics()
        pnlEmployeeInformation.RefreshInformation()
    End Sub

    ''' <summary>
    ''' Selecting an entry in the list highlights the same entry in the timeline.
    ''' </summary>
    Private Sub pnlCurrentEntryList_SelectedEntryChanged(entry As CalendarEntry) Handles pnlCurrentEntryList.SelectedEntryChanged
        timeLineMain.SelectEntry(entry)
    End Sub

    ''' <summary>
    ''' If the timeline is missing from the calendar layout, another view holds that place. The
    ''' embedded user editor is closed through CloseThis; otherwise the global settings view is
    ''' closed with all three flags False.
    ''' </summary>
    Private Sub ribView_Click(sender As Object, e As EventArgs) Handles ribView.Click
        If Not tlpCalendarControl.Controls.Contains(timeLineMain) Then
            If tlpCalendarControl.Controls.Contains(eUser) Then
                eUser.CloseThis()
            Else
                GlobalSettingsClose(False, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' sets the sort order and resorts the timeline depending on configuration or user settings
    ''' </summary>
    Private Sub SortTimeLine()
        ' The four per-user flags are checked in a fixed order: name, personal number, position,
        ' then surname. The first one stored as True wins, even if a later key is also True.
        ' Sorting by name shows the first name first, so SurnameFirst is False; the other orders
        ' put the surname first. RefreshPersonalNumberView runs after SurnameFirst is set and
        ' before each Sort.
        Dim _sortName As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortByName"), _sortName) Then
            If _sortName Then
                timeLineMain.SurnameFirst = False
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_NAME")
                Exit Sub
            End If
        End If

        Dim _sortPersNr As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortByPersNr"), _sortPersNr) Then
            If _sortPersNr Then
                timeLineMain.SurnameFirst = True
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_PERSONAL_NUMBER")
                Exit Sub
            End If
        End If

        Dim _sortPosition As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortByPosition"), _sortPosition) Then
            If _sortPosition Then
                timeLineMain.SurnameFirst = True
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_POSITION")
                Exit Sub
            End If
        End If

        Dim _sortSurname As Boolean = False
        If Boolean.TryParse(UM4.GetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortBySurname"), _sortSurname) Then
            If _sortSurname Then
                timeLineMain.SurnameFirst = True
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_SURNAME")
                Exit Sub
            End If
        End If

        ' When no flag parses as True, the My.Settings default picks the order. Its flag is stored
        ' as True for the user, so later calls take an early exit above. A default outside these
        ' four cases changes nothing and stores nothing.
        Select Case My.Settings.UM4_SortEmployeesBy
            Case TimeLineSort.BY_NAME
                UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortByName", True.ToString())
                timeLineMain.SurnameFirst = False
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_NAME")
            Case TimeLineSort.BY_PERSONAL_NUMBER
                UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortByPersNr", True.ToString())
                timeLineMain.SurnameFirst = True
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_PERSONAL_NUMBER")
            Case TimeLineSort.BY_POSITION
                UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortByPosition", True.ToString())
                timeLineMain.SurnameFirst = True
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_POSITION")
            Case TimeLineSort.BY_SURNAME
                UM4.SetUserSettings(CType(UM4.LoggedUser, User).ID, "UM4_SortBySurname", True.ToString())
                timeLineMain.SurnameFirst = True
                timeLineMain.RefreshPersonalNumberView()
                timeLineMain.Sort("BY_SURNAME")
        End Select
    End Sub

    ''' <summary>
    ''' Adding a user to a unit rebuilds the visible range, fully reloads the timeline and reapplies
    ''' the user's sort so the new row appears in order.
    ''' </summary>
    Private Sub pnlOrganisationTreeview_AddedNewUserToUnit(u As EvroLor.UserManagement.User, unit As EvroLor.UserManagement.OrganisationalUnit) Handles pnlOrganisationTreeview.AddedNewUserToUnit
        UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, False)
        timeLineMain.FullReload()
        SortTimeLine()
    End Sub

    ''' <summary>
    ''' Deleting a user runs the same rebuild, reload and sort sequence so the row disappears and
    ''' the order is kept.
    ''' </summary>
    Private Sub pnlOrganisationTreeview_UserDeleted(usr As EvroLor.UserManagement.User) Handles pnlOrganisationTreeview.UserDeleted
        UpdateTimeLine(timeLineMain.StartDate, timeLineMain.EndDate, False, False)
        timeLineMain.FullReload()
        SortTimeLine()
    End Sub

#End Region

#Region "License Things"

    ''' <summary>
    ''' Reads every byte of the named file and inserts them as a new VarBinary row in the License
    ''' table. Each call adds another row. Any exception, such as an unreadable file or a failed
    ''' connection, is shown in a message box and yields False; True means the insert completed.
    ''' </summary>
    Public Shared Function UploadLic(ByVal filename As String) As Boolean
        Dim _success As Boolean = False
        Try
            Dim _ccsConnStr As String = String.Empty

            Dim _config As System.Configuration.Configuration
            _config = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)

            Dim _connectionstring As System.Configuration.ConnectionStringsSection = CType(_config.GetSection("connectionStrings"), System.Configuration.ConnectionStringsSection)
            Dim _cryptor As New EvroLor.Common.Cryptor

            If _connectionstring.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") Is Nothing = False Then
                _ccsConnStr = _connectionstring.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString
            End If

            ' A connection string not starting with "Data Source" is treated as encrypted and
            ' passed through Cryptor.Decrypt before use.
            If _ccsConnStr.StartsWith("Data Source") = False Then
                _ccsConnStr = _cryptor.Decrypt(_ccsConnStr)
            End If

            Dim _fileData As Byte() = System.IO.File.ReadAllBytes(filename)
            Dim _commandText As String = _
                "INSERT INTO License (licData) VALUES(@licByte)"
            Dim _fileData_para As New System.Data.SqlClient.SqlParameter
            _fileData_para.SqlDbType = SqlDbType.VarBinary
            _fileData_para.ParameterName = "licByte"
            _fileData_para.Value = _fileData
            Dim _sqlConn As New System.Data.SqlClient.SqlConnection(_ccsConnStr)
            Dim _cmd As New System.Data.SqlClient.SqlCommand(_commandText, _sqlConn)
            ' The parameter is attached after opening the connection; it only has to be on the
            ' command before ExecuteNonQuery runs.
            _sqlConn.Open()
            _cmd.Parameters.Add(_fileData_para)
            _cmd.ExecuteNonQuery()
            _sqlConn.Close()
            _success = True
        Catch _ex As Exception
            MessageBox.Show(_ex.Message)
            _success = False
        End Try
        Return _success
    End Function

    ''' <summary>
    ''' Reads licData from the License table and writes it to the given file. Connection string
    ''' lookup and decryption work exactly as in UploadLic. Exceptions are shown in a message box
    ''' and yield False.
    ''' </summary>
    Public Shared Function DownloadLic(ByVal filename As String) As Boolean
        Dim _success As Boolean = False
        Try
            '[Begin Download]
            Dim _commandText As String = _
                "SELECT licData FROM License"
            Dim _ccsConnStr As String = String.Empty

            Dim _config As System.Configuration.Configuration
            _config = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)

            Dim _connectionstring As System.Configuration.ConnectionStringsSection = CType(_config.GetSection("connectionStrings"), System.Configuration.ConnectionStringsSection)
            Dim _cryptor As New EvroLor.Common.Cryptor

            If _connectionstring.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") Is Nothing = False Then
                _ccsConnStr = _connectionstring.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString
            End If

            If _ccsConnStr.StartsWith("Data Source") = False Then
                _ccsConnStr = _cryptor.Decrypt(_ccsConnStr)
            End If

            Dim _sqlConn As New System.Data.SqlClient.SqlConnection(_ccsConnStr)
            Dim _cmd As New SqlClient.SqlCommand(_commandText, _sqlConn)
            _sqlConn.Open()
            Dim _read As System.Data.SqlClient.SqlDataReader = _cmd.ExecuteReader
            Dim _fileData As Byte()
            ' Each returned row is written into the file in turn. The FileStream is opened with
            ' OpenOrCreate, written from its start, and closed before the next row is read.
            While _read.Read()
                '//put the data into the byte array
                _fileData = CType(_read("licData"), Byte())
                '//create a file to hold the retrieved data
                Dim _fstream As New System.IO.FileStream(filename, System.IO.FileMode.OpenOrCreate)
                '//put the LOB data into the file
                _fstream.Write(_fileData, 0, _fileData.Length)
                _fstream.Close()
            End While
            _read.Close()
            _sqlConn.Close()
            ' True is returned whenever no exception occurred, including when the table has no
            ' rows and no file is written.
            _success = True
            '[End Download]
        Catch _ex As Exception
            MessageBox.Show(_ex.Message)
            _success = False
        End Try
        Return _success
    End Function

#End Region

End Class
