' Lists project date lists, lets the user edit one project's name, leader, date range, colours and
' members, and saves or deletes it through UM4. The loaded project travels in the Tag properties:
' each lstProjects item holds its Datelist, grpProject.Tag holds the one being edited,
' txtLeader.Tag holds the leader and each lstMembers item holds a user object;
' btnSaveProject_Click reads everything back from these. A project is stored as one CalendarDate
' per day, and its first and last dates are shown as begin and end. The pop-out state is read from
' and written to My.Settings, and hosts are told about it through PanelPopOut, PanelPopIn and
' OnClose.
Imports EvroLor.Utils
Imports EvroLor.Controls
Imports DevComponents.DotNetBar
Public Class PanelProjects
    Implements IPopUpAblePanel
    ''' <summary>
    ''' Raised by btnCancel_Click when docked and by CloseThis; refresh carries _projectChanged and
    ''' poppedOut carries _poppedupvalue.
    ''' </summary>
    Public Event OnClose(ByVal refresh As Boolean, poppedOut As Boolean)
    ''' <summary>
    ''' Result of the last UM4.GetProjects(True) call, refreshed on every FillProjects.
    ''' </summary>
    Private _dateLists As DateListCollection
    ''' <summary>
    ''' Set to True only after a successful save and passed to OnClose as the refresh flag.
    ''' </summary>
    Private _projectChanged As Boolean = False
    ''' <summary>
    ''' Pop-out state, loaded from settings in PanelProjects_Load, toggled by the pop buttons and
    ''' saved back on close.
    ''' </summary>
    Dim _poppedupvalue As Boolean
    Dim _openedvalue As Boolean = False

    Public Event PanelPopOut As IPopUpAblePanel.PanelPopOutEventHandler Implements IPopUpAblePanel.PanelPopOut
    Public Event PanelPopIn As IPopUpAblePanel.PanelPopInEventHandler Implements IPopUpAblePanel.PanelPopIn
    ''' <summary>
    ''' Sorts lstProjects by one column, comparing the texts as dates when both parse as dates and
    ''' as strings otherwise.
    ''' </summary>
    Private Class mixedListViewItemComparer
        Implements System.Collections.IComparer
        Private column As Integer
        Private order As System.Windows.Forms.SortOrder

        ''' <summary>
        ''' Default sort is column 0, ascending.
        ''' </summary>
        Public Sub New()
            Me.column = 0
            Me.order = Windows.Forms.SortOrder.Ascending
        End Sub

        Public Sub New(ByVal column As Integer, ByVal order As System.Windows.Forms.SortOrder)
            Me.column = column
            Me.order = order
        End Sub

        ' Compare the items in the appropriate column
        ' for objects x and y.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare
            Dim returnVal As Integer

            ' Determine whether the texts being compared are dates.
            ' If they are, compare as dates. Otherwise, compare as strings.
            If IsDate(CType(x, ListViewItem).SubItems(column).Text) AndAlso IsDate(CType(y, ListViewItem).SubItems(column).Text) Then
                ' Parse the texts to be compared to DateTime values.
                Dim date1 As DateTime =
                    DateTime.Parse(CType(x, ListViewItem).SubItems(column).Text)
                Dim date2 As DateTime =
                    DateTime.Parse(CType(y, ListViewItem).SubItems(column).Text)
                returnVal = DateTime.Compare(date1, date2)
            Else
                returnVal = [String].Compare(CType(x, ListViewItem).SubItems(column).Text,
                                             CType(y, ListViewItem).SubItems(column).Text)
            End If


            ' Determine whether the sort order is descending.
            If order = Windows.Forms.SortOrder.Descending Then
                ' Invert the value returned by compare.
                returnVal *= -1
            End If
            Return returnVal
        End Function
    End Class
    ''' <summary>
    ''' Selecting the first item fires lstProjects_SelectedIndexChanged, which loads it into the
    ''' edit fields.
    ''' </summary>
    Private Sub PanelProjects_Load(sender As Object, e As EventArgs) Handles Me.Load
        FillProjects()
        If lstProjects.Items.Count > 0 Then
            lstProjects.Items(0).Selected = True
        Else
            ' With no projects the panel opens in new-project mode, so the edit fields hold an
            ' empty Datelist.
            btnNewProject_Click(Nothing, Nothing)
        End If
        _poppedupvalue = My.Settings.UM4_UI_PopUp_Projects
        ' Only the button that switches to the other state is visible: pop-in while popped out,
        ' pop-out while docked.
        btnPopUpIn.Visible = _poppedupvalue
        btnPopUpOut.Visible = Not _poppedupvalue
    End Sub

    ''' <summary>
    ''' Rebuilds lstProjects with columns name, leader, first date and last date; each item's Tag
    ''' keeps its Datelist for loading, saving and deleting.
    ''' </summary>
    Private Sub FillProjects()
        _dateLists = UM4.GetProjects(True)
        lstProjects.Items.Clear()
        For Each project As Datelist In _dateLists
            ' Projects without a leader are skipped, so they can't be selected or deleted here.
            If project.Leader Is Nothing Then Continue For
            Dim lvi As ListViewItem = New ListViewItem(project.DateListName)
            lvi.Tag = project
            lvi.SubItems.Add(project.Leader.FirstName + " " + project.Leader.SurName)
            If project.Dates.Count > 0 Then
                ' The first and last entries stand for begin and end, which relies on the dates
                ' being stored in ascending order as btnSaveProject_Click writes them.
                lvi.SubItems.Add(project.Dates(0).DateValue.ToShortDateString())
                lvi.SubItems.Add(project.Dates(project.Dates.Count - 1).DateValue.ToShortDateString())
            Else
                lvi.SubItems.Add("-")
                lvi.SubItems.Add("-")
            End If
            ' Colours are stored as ARGB integers; they are set on the item and on each subitem so
            ' the whole row shows them whichever style setting the list uses.
            lvi.BackColor = Color.FromArgb(project.BackColor)
            lvi.ForeColor = Color.FromArgb(project.ForeColor)
            For Each subitm As ListViewItem.ListViewSubItem In lvi.SubItems
                subitm.BackColor = Color.FromArgb(project.BackColor)
                subitm.ForeColor = Color.FromArgb(project.ForeColor)
            Next
            lstProjects.Items.Add(lvi)
        Next
    End Sub

    ''' <summary>
    ''' Copies a Datelist into the edit fields; called on selection and with an empty Datelist for a
    ''' new project.
    ''' </summary>
    Private Sub LoadProject(dl As Datelist)
        txtProjectName.Text = dl.DateListName
        Dim leader As AbsenceUser = Nothing
        If dl.Leader IsNot Nothing Then
            ' The leader is reloaded by ID and kept in txtLeader.Tag (Nothing when there is no
            ' leader), which save and member removal read back.
            leader = UM4.GetUserLight(dl.Leader.ID)
            txtLeader.Text = leader.UserFullName
        Else
            txtLeader.Text = String.Empty
        End If
        txtLeader.Tag = leader
        If dl.Dates.Count > 0 Then
            dtiProjectBegin.Value = dl.Dates(0).DateValue
            dtiProjectEnd.Value = dl.Dates(dl.Dates.Count - 1).DateValue
        Else
            ' Without dates both pickers start at today, giving a one-day range.
            dtiProjectBegin.Value = Date.Now
            dtiProjectEnd.Value = dtiProjectBegin.Value
        End If
        cpbColour.SelectedColor = Color.FromArgb(dl.BackColor)
        cpbColourText.SelectedColor = Color.FromArgb(dl.ForeColor)
        lstMembers.Items.Clear()
        For Each member As EvroLor.UserManagement.User In dl.UserList
            ' Each member is reloaded by ID; the Tag holds that object so removal and save can
            ' read its ID.
            Dim userlight = UM4.GetUserLight(member.ID)
            Dim lvi = New ListViewItem(userlight.UserFullName)
            lvi.Tag = userlight
            lvi.SubItems.Add(userlight.OrgUnit.Name)
            lstMembers.Items.Add(lvi)
        Next
        ' Save reads the DateListID from this object, so a new Datelist saves under its own ID.
        grpProject.Tag = dl
        ColorizeMembers()
    End Sub

    ''' <summary>
    ''' Opens the user picker modally; picked users arrive through the Saved event in
    ''' OnMembersSelected, and the dialog is disposed after it closes.
    ''' </summary>
    Private Sub btnAddMembers_Click(sender As Object, e As EventArgs) Handles btnAddMembers.Click
        Dim D As FormEvrolorUserSelection
        D = New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.standard)
        AddHandler D.Saved, New FormEvrolorUserSelection.SavedEventHandler(AddressOf Me.OnMembersSelected)
        D.ShowDialog()
        D.Dispose()
    End Sub

    ''' <summary>
    ''' Adds each picked user whose ID is not yet in lstMembers; a user picked twice is added once
    ''' because the first copy is already in the list when the second is checked.
    ''' </summary>
    Private Sub OnMembersSelected(ul As List(Of AbsenceUser))
        If ul Is Nothing OrElse ul.Count = 0 Then Exit Sub
        For Each userlight In ul
            'check if user is already selected:
            Dim vorhanden = False
            For Each lvi As ListViewItem In lstMembers.Items
                If userlight.ID = CType(lvi.Tag, EvroLor.UserManagement.User).ID Then
                    vorhanden = True
                End If
            Next
            If Not vorhanden Then
                Dim usr As EvroLor.UserManagement.User = UM4.GetUserLight(userlight.ID)
                Dim lvi_new = New ListViewItem(usr.UserFullName)
                ' The Tag keeps the picked object, while the shown texts come from the
                ' GetUserLight result.
                lvi_new.Tag = userlight
                lvi_new.SubItems.Add(usr.OrgUnit.Name)
                lstMembers.Items.Add(lvi_new)
            End If
        Next
        ColorizeMembers()
    End Sub

    ''' <summary>
    ''' Stripes rows alternately white and light yellow (255, 255, 192), starting with white;
    ''' subitems copy the row colour.
    ''' </summary>
    Private Sub ColorizeMembers()
        Dim rowcount As Boolean = False
        For Each lvi As ListViewItem In lstMembers.Items
            If rowcount Then
                lvi.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvi.BackColor = Color.White
            End If
            For i As Integer = 0 To lvi.SubItems.Count - 1
                lvi.SubItems(i).BackColor = lvi.BackColor
            Next
            rowcount = Not rowcount
        Next
    End Sub

    ''' <summary>
    ''' Same picker as for members, but OnUserSelected keeps only the first picked user.
    ''' </summary>
    Private Sub btnSelectLeader_Click(sender As Object, e As EventArgs) Handles btnSelectLeader.Click
        Dim D = New FormEvrolorUserSelection(UM4, FormEvrolorUserSelection.modes.standard)
        AddHandler D.Saved, New FormEvrolorUserSelection.SavedEventHandler(AddressOf Me.OnUserSelected)
        D.ShowDialog()
        D.Dispose()
    End Sub

    Private Sub OnUserSelected(ul As List(Of AbsenceUser))
        ' A cancelled or empty pick leaves the current leader unchanged.
        If ul IsNot Nothing AndAlso ul.Any() Then
            txtLeader.Text = ul(0).UserFullName
            txtLeader.Tag = ul(0)
        End If
    End Sub

    Private Sub lstProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProjects.SelectedIndexChanged
        ' The event also fires with nothing selected, e.g. while the selection moves between
        ' items.
        If lstProjects.SelectedItems.Count = 0 Then Exit Sub
        LoadProject(CType(lstProjects.SelectedItems(0).Tag, Datelist))
    End Sub

    Private Sub cpbColor_SelectedColorChanged(sender As Object, e As EventArgs) Handles cpbColour.SelectedColorChanged
        ' Transparent is ignored, so the preview keeps its previous colour.
        If Not cpbColour.SelectedColor = Color.Transparent Then
            lblPreview.BackColor = cpbColour.SelectedColor
        End If
    End Sub

    Private Sub cpbColourText_SelectedColorChanged(sender As Object, e As EventArgs) Handles cpbColourText.SelectedColorChanged
        If Not cpbColourText.SelectedColor = Color.Transparent Then
            lblPreview.ForeColor = cpbColourText.SelectedColor
        End If
    End Sub

    Private Sub lstMembers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMembers.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Locks the project list so a selection can't overwrite the edit fields, marks the name red
    ''' and disables delete until save or cancel.
    ''' </summary>
    Private Sub btnNewProject_Click(sender As Object, e As EventArgs) Handles btnNewProject.Click
        lstProjects.Enabled = False
        txtProjectName.Focus()
        Me.HighlighterProjectName.SetHighlightColor(txtProjectName, DevComponents.DotNetBar.Validator.eHighlightColor.Red)

        btnDeleteProject.Enabled = False
        LoadProject(New Datelist)
    End Sub

    ''' <summary>
    ''' Builds a fresh Datelist under the edited project's ID, fills in one CalendarDate per day
    ''' from begin through end and the members, and hands it to UM4.SetDateList.
    ''' </summary>
    Private Sub btnSaveProject_Click(sender As Object, e As EventArgs) Handles btnSaveProject.Click
        Dim original As Datelist = CType(grpProject.Tag, Datelist)
        Dim dl As New Datelist With {
                .DateListID = original.DateListID,
                .DateListName = txtProjectName.Text,
                .Leader = CType(txtLeader.Tag, EvroLor.UserManagement.User),
                .ForeColor = cpbColourText.SelectedColor.ToArgb(),
                .BackColor = cpbColour.SelectedColor.ToArgb,
                .DateListType = DateListType.Project
                }
        Dim beginn As DateTime = dtiProjectBegin.Value
        Dim ende As DateTime = dtiProjectEnd.Value
        Dim i As Integer = 0
        ' Dropping the time makes the difference count calendar days; without it, begin at 18:00
        ' and end at 09:00 the next day give 15 hours, Days = 0 and only one date.
        beginn = beginn.Date
        ende = ende.Date

        ' Do...Loop While runs at least once: begin Monday and end Wednesday give Days = 2 and
        ' three dates (i = 0, 1, 2), and an end before begin still gives the begin day alone.
        Do
            Dim cd As New CalendarDate
            cd.DateValue = beginn.AddDays(i)
            dl.Dates.Add(cd)
            i += 1
        Loop While i <= (ende - beginn).Days
        For Each lvi As ListViewItem In lstMembers.Items
            dl.UserList.Add(CType(lvi.Tag, EvroLor.UserManagement.User))
        Next
        dl.DateListID = UM4.SetDateList(dl)
        ' A returned ID of 0 counts as failure; the panel then stays in edit mode with the list
        ' locked.
        If dl.DateListID <> 0 Then
            FillProjects()
            ' Reselecting the saved project reloads it; a project saved without a leader is not
            ' listed by FillProjects and so is not found.
            For Each lvi As ListViewItem In lstProjects.Items
                If CType(lvi.Tag, Datelist).DateListID = dl.DateListID Then
                    lvi.Selected = True
                    Exit For
                End If
            Next
            lstProjects.Enabled = True
            Me.HighlighterProjectName.SetHighlightColor(txtProjectName, DevComponents.DotNetBar.Validator.eHighlightColor.None)

            btnDeleteProject.Enabled = True
            _projectChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Only unlocks the list and clears the highlight; the edit fields keep their unsaved values.
    ''' </summary>
    Private Sub btnCancelProject_Click(sender As Object, e As EventArgs) Handles btnCancelProject.Click
        lstProjects.Enabled = True
        Me.HighlighterProjectName.SetHighlightColor(txtProjectName, DevComponents.DotNetBar.Validator.eHighlightColor.None)

        btnDeleteProject.Enabled = True
    End Sub

    ''' <summary>
    ''' Popped out, it closes the hosting form; docked, it saves the pop-out setting and raises
    ''' OnClose.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        _openedvalue = False
        If _poppedupvalue Then
            Me.FindForm.Close()
        Else
            My.Settings.UM4_UI_PopUp_Projects = _poppedupvalue
            My.Settings.Save()
            RaiseEvent OnClose(_projectChanged, _poppedupvalue)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected members except the leader, matched by ID; they are collected first so
    ''' that lstMembers is not changed while SelectedItems is being walked.
    ''' </summary>
    Private Sub btnRemoveMembers_Click(sender As Object, e As EventArgs) Handles btnRemoveMembers.Click
        Dim usr_to_remove As New List(Of EvroLor.UserManagement.User)
        ' An empty AbsenceUser stands in when no leader is chosen, so the ID comparison below
        ' still runs.
        Dim leader As New AbsenceUser
        If txtLeader.Tag IsNot Nothing Then
            leader = CType(txtLeader.Tag, AbsenceUser)
        End If
        For Each lvi As ListViewItem In lstMembers.SelectedItems
            ' Accepts a Tag of type User or of a type whose direct base is User; other tags are
            ' left in place.
            If lvi.Tag.GetType = GetType(EvroLor.UserManagement.User) OrElse _
                    lvi.Tag.GetType.BaseType = GetType(EvroLor.UserManagement.User) Then
                Dim member As EvroLor.UserManagement.User = lvi.Tag
                If Not member.ID = leader.ID Then
                    usr_to_remove.Add(member)
                End If

            End If
        Next
        For Each member As EvroLor.UserManagement.User In usr_to_remove
            Dim i As Integer = 0
            For i = 0 To lstMembers.Items.Count - 1
                If CType(lstMembers.Items.Item(i).Tag, EvroLor.UserManagement.User).ID = member.ID Then
                    lstMembers.Items.RemoveAt(i)
                    ' Stops at the first match, since removing shifts the indices of the items
                    ' after it.
                    Exit For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Deletes every selected project, then refills the list and selects the first project to
    ''' reload the edit fields.
    ''' </summary>
    Private Sub btnDeleteProject_Click(sender As Object, e As EventArgs) Handles btnDeleteProject.Click
        For Each lvi As ListViewItem In lstProjects.SelectedItems
            If lvi.Tag.GetType = GetType(Datelist) Then
                UM4.DeleteDateList(CType(lvi.Tag, Datelist))
            End If
        Next
        FillProjects()
        If lstProjects.Items.Count > 0 Then
            lstProjects.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' The hosting form is closed before PanelPopIn is raised, so listeners can dock the panel
    ''' again.
    ''' </summary>
    Private Sub btnPopUpIn_Click(sender As Object, e As EventArgs) Handles btnPopUpIn.Click
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_Projects = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = False
        btnPopUpOut.Visible = True
        Me.FindForm.Close()
        RaiseEvent PanelPopIn(Me)
    End Sub

    ''' <summary>
    ''' Raises PanelPopOut without closing anything; the listener moves the panel into its own form.
    ''' </summary>
    Private Sub btnPopUpOut_Click(sender As Object, e As EventArgs) Handles btnPopUpOut.Click
        _poppedupvalue = Not _poppedupvalue
        My.Settings.UM4_UI_PopUp_Projects = _poppedupvalue
        My.Settings.Save()
        btnPopUpIn.Visible = True
        btnPopUpOut.Visible = False
        RaiseEvent PanelPopOut(Me)
    End Sub

    ''' <summary>
    ''' Persists the pop-out state, clears Opened and raises OnClose with the change flag.
    ''' </summary>
    Public Sub CloseThis() Implements IPopUpAblePanel.CloseThis
        My.Settings.UM4_UI_PopUp_Projects = _poppedupvalue
        My.Settings.Save()
        _openedvalue = False
        RaiseEvent OnClose(_projectChanged, _poppedupvalue)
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

    ''' <summary>
    ''' Clicking cycles None to Ascending, then Ascending and Descending alternate; the order
    ''' toggles on any column, and setting the sorter re-sorts with the clicked column.
    ''' </summary>
    Private Sub lstProjects_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstProjects.ColumnClick
        Select Case lstProjects.Sorting
            Case SortOrder.None
                lstProjects.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstProjects.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstProjects.Sorting = SortOrder.Ascending
        End Select
        lstProjects.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstProjects.Sorting)
    End Sub

    Private Sub lstMembers_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lstMembers.ColumnClick
        Select Case lstMembers.Sorting
            Case SortOrder.None
                lstMembers.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstMembers.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstMembers.Sorting = SortOrder.Ascending
        End Select
        lstMembers.ListViewItemSorter = New ListViewItemComparer(e.Column, lstMembers.Sorting)
    End Sub

    ''' <summary>
    ''' Supplies localized texts for the calendar's clear and today buttons; Handled makes the
    ''' picker use them, and other keys keep their default text.
    ''' </summary>
    Private Sub localizeDateTimePickers(sender As System.Object, e As DevComponents.DotNetBar.LocalizeEventArgs) Handles dtiProjectBegin.LocalizeString, dtiProjectEnd.LocalizeString
        Select Case e.Key
            Case LocalizationKeys.MonthCalendarClearButtonText
                e.LocalizedValue = My.Resources.WORD_Clear
                e.Handled = True
            Case LocalizationKeys.MonthCalendarTodayButtonText
                e.LocalizedValue = My.Resources.WORD_Today

                e.Handled = True
        End Select
    End Sub
End Class
