' Manages the leader and team-assistant lists and the notification-receiver list of the
' organisational-unit form, plus small handlers for colors, name and buttons. Each assignment list
' view's Tag holds a List of UserLevelAssignment that mirrors its rows. The add, remove and
' refresh methods keep that list, the visible rows and the pending-deletion lists in step,
' matching users by ID. LoadLevelUsers has to run before the add and remove methods because it
' creates those Tag lists. RefreshInheritances then appends assignments inherited from parent
' units, and only the unit's own entries can be removed or reordered.
' System.Runtime.InteropServices is imported only when DEBUG is not defined.
#If DEBUG Then
#Else
Imports System.Runtime.InteropServices
#End If
Imports EvroLor

Partial Public Class FormSetOrganisationalUnit
    Inherits DevComponents.DotNetBar.OfficeForm


    ''' <summary>
    ''' Adds one assistant row and records the assignment in the list view's Tag list; nothing
    ''' happens when the assignment or its user is Nothing.
    ''' </summary>
    Private Sub AddEntryToAssistants(ByVal role As EvroLor.Utils.UserLevelAssignment)
        If role IsNot Nothing AndAlso role.AssignmentUser IsNot Nothing Then
            Dim u As EvroLor.Utils.AbsenceUser
            u = role.AssignmentUser
            ' The user ID is zero-padded to eight characters, so ID 42 shows as "00000042" and
            ' text sorting matches numeric order.
            Dim li As New ListViewItem(u.ID.ToString.PadLeft(8, "0"c))
            li.Tag = role
            ' Image index 1 is used for female users and index 0 for every other gender value.
            If u.Gender = EvroLor.UserManagement.Gender.Female Then
                li.ImageIndex = 1
            Else
                li.ImageIndex = 0
            End If

            li.SubItems.Add(u.FirstName)
            li.SubItems.Add(u.SurName)
            li.SubItems.Add(u.OrgUnit.Name)
            li.SubItems.Add(u.Email)
            li.SubItems.Add(role.AssignedUnit.Name)
            ' An assignment whose unit differs from the edited unit was inherited from another
            ' unit, so the whole row is grayed to set it apart from the unit's own assistants.
            If role.AssignedUnit.ID <> OrgUnit.ID Then
                li.ForeColor = Color.Gray
                For Each subit As ListViewItem.ListViewSubItem In li.SubItems
                    subit.ForeColor = Color.Gray
                Next
            End If
            li.UseItemStyleForSubItems = True
            ' Inserting at the first inherited position keeps the unit's own assistants above the
            ' inherited ones.
            lstvAssistantList.Items.Insert(GetAssistantInsertIndex, li)

            ' The Tag list must already exist (LoadLevelUsers creates it), otherwise this cast
            ' gives Nothing and Add fails.
            Dim tag As List(Of EvroLor.Utils.UserLevelAssignment) = lstvAssistantList.Tag
            tag.Add(role)
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first leader row whose assignment belongs to another unit, or the
    ''' item count when none does. With rows [own, own, inherited] it returns 2, so a new own leader
    ''' goes just before the inherited block. Every row's Tag must be a UserLevelAssignment.
    ''' </summary>
    Private Function GetLeaderInsertIndex() As Integer
        For i As Integer = 0 To lstvLeaderList.Items.Count - 1
            If DirectCast(lstvLeaderList.Items(i).Tag, EvroLor.Utils.UserLevelAssignment).AssignedUnit.ID <> _orgUnit.ID Then
                Return i
            End If
        Next
        Return lstvLeaderList.Items.Count
    End Function

    ''' <summary>
    ''' Same scan as GetLeaderInsertIndex for the assistant list; with no inherited rows it returns
    ''' Count, which appends.
    ''' </summary>
    Private Function GetAssistantInsertIndex() As Integer
        For i As Integer = 0 To lstvAssistantList.Items.Count - 1
            If DirectCast(lstvAssistantList.Items(i).Tag, EvroLor.Utils.UserLevelAssignment).AssignedUnit.ID <> _orgUnit.ID Then
                Return i
            End If
        Next
        Return lstvAssistantList.Items.Count
    End Function

    ''' <summary>
    ''' Removes the selected leader only when it is assigned directly to this unit; selected
    ''' inherited leaders are left untouched.
    ''' </summary>
    Private Sub RemoveFromLeaders()
        If lstvLeaderList.SelectedItems.Count <> 0 Then
            Dim item As ListViewItem = lstvLeaderList.SelectedItems(0)
            Dim role As EvroLor.Utils.UserLevelAssignment = item.Tag
            If role.AssignedUnit.ID = _orgUnit.ID Then
                Dim tag As List(Of EvroLor.Utils.UserLevelAssignment) = lstvLeaderList.Tag
                ' Removal from the Tag list is by user ID, so every entry for that user goes, not
                ' only the selected object.
                tag.RemoveAll(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                  Return ar.AssignmentUser.ID = role.AssignmentUser.ID
                              End Function)

                ' The assignment is queued in _leadersToDelete so it can be removed from storage
                ' later; adding the same user again takes it back off that queue.
                Me._leadersToDelete.Add(role)
                lstvLeaderList.Items.Remove(item)

                ' Renumbers the remaining rows by position, so after deleting the second of three
                ' leaders the former third shows "2".
                For Each li As ListViewItem In lstvLeaderList.Items
                    li.Text = li.Index + 1
                Next
                ' Because the user's ID is no longer in the Tag list, RefreshInheritances can now
                ' add that user back as an inherited leader if a parent unit assigns them.
                RefreshInheritances()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Assistant counterpart of RemoveFromLeaders. Assistant rows carry no position numbers, so no
    ''' renumbering is done.
    ''' </summary>
    Private Sub RemoveFromAssistants()
        If lstvAssistantList.SelectedItems.Count <> 0 Then
            Dim item As ListViewItem = lstvAssistantList.SelectedItems(0)
            Dim role As EvroLor.Utils.UserLevelAssignment = item.Tag
            If role.AssignedUnit.ID = _orgUnit.ID Then
                Dim tag As List(Of EvroLor.Utils.UserLevelAssignment) = lstvAssistantList.Tag
                tag.RemoveAll(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                  Return ar.AssignmentUser.ID = role.AssignmentUser.ID
                              End Function)

                Me._assistantsToDelete.Add(role)
                lstvAssistantList.Items.Remove(item)

                RefreshInheritances()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads both assignment lists from the user management object for the current unit and then
    ''' sizes their columns.
    ''' </summary>
    Private Sub LoadLevelUsers()
        Dim roles As List(Of EvroLor.Utils.UserLevelAssignment) = Program.UM4.GetUserLevelAssignmentsForOrgUnit(_orgUnit, True)

        lstvLeaderList.Items.Clear()
        ' Fresh Tag lists are needed before any AddEntry call, because those calls append to them.
        lstvLeaderList.Tag = New List(Of EvroLor.Utils.UserLevelAssignment)
        lstvAssistantList.Items.Clear()
        lstvAssistantList.Tag = New List(Of EvroLor.Utils.UserLevelAssignment)


        For Each role As EvroLor.Utils.UserLevelAssignment In roles
            ' Users at level 2 become leaders and users at level 1 become assistants; assignments
            ' at any other level are not shown.
            If role.AssignmentUser.OrgUnitLevel = 2 Then  'Leiter
                ' The second argument is True only when the user's Priority is 0.
                AddEntryToLeaders(role, role.AssignmentUser.Priority = 0)
            ElseIf role.AssignmentUser.OrgUnitLevel = 1 Then
                AddEntryToAssistants(role)
            End If
        Next

        UpdateLeaderPriorities()


        ' Every column except the last is sized to its header plus 5 pixels of padding.
        For i As Integer = 0 To lstvLeaderList.Columns.Count - 2
            lstvLeaderList.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvLeaderList.Columns(i).Width += 5

        Next
        ' Sizing the last column with HeaderSize makes it fill the remaining width of the list
        ' view.
        lstvLeaderList.AutoResizeColumn(lstvLeaderList.Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)

        For i As Integer = 0 To lstvAssistantList.Columns.Count - 2
            lstvAssistantList.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvAssistantList.Columns(i).Width += 5

        Next
        lstvAssistantList.AutoResizeColumn(lstvAssistantList.Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    ''' <summary>
    ''' Fetches inherited assignments for the unit and adds only users whose ID is not yet in the
    ''' matching Tag list. It never removes rows, so calling it again after each removal adds no
    ''' duplicates.
    ''' </summary>
    Private Sub RefreshInheritances()
        Dim roles As List(Of EvroLor.Utils.UserLevelAssignment) = Program.UM4.GetInheritedUserLevelAssignmentsForOrgUnit(_orgUnit, True)


        For Each role As EvroLor.Utils.UserLevelAssignment In roles
            If role.AssignmentUser.OrgUnitLevel = 2 Then  'Leiter
                ' The check is by user ID against the Tag list, which also holds the unit's own
                ' entries, so a user who is already a direct leader is not listed a second time as
                ' inherited.
                If Not CType(lstvLeaderList.Tag, List(Of EvroLor.Utils.UserLevelAssignment)).Exists(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                                                                                        Return ar.AssignmentUser.ID = role.AssignmentUser.ID
                                                                                                    End Function) Then
                    AddEntryToLeaders(role, role.AssignmentUser.Priority = 0)
                End If
            ElseIf role.AssignmentUser.OrgUnitLevel = 1 Then

                If Not CType(lstvAssistantList.Tag, List(Of EvroLor.Utils.UserLevelAssignment)).Exists(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                                                                                           Return ar.AssignmentUser.ID = role.AssignmentUser.ID
                                                                                                       End Function) Then
                    AddEntryToAssistants(role)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the leader row and all Tag entries for the given user ID and renumbers the remaining
    ''' rows. Nothing changes if the ID is not listed.
    ''' </summary>
    Private Sub RemoveInheritedLeader(ByVal userID As ULong)
        Dim foundItem As ListViewItem = Nothing
        ' The loop does not stop early, so if several rows carry the ID, the last one is the row
        ' removed.
        For Each li As ListViewItem In lstvLeaderList.Items
            Dim role As EvroLor.Utils.UserLevelAssignment = li.Tag
            If role.AssignmentUser.ID = userID Then
                foundItem = li
            End If
        Next

        If foundItem IsNot Nothing Then
            Dim tag As List(Of EvroLor.Utils.UserLevelAssignment) = lstvLeaderList.Tag
            tag.RemoveAll(Function(ar As EvroLor.Utils.UserLevelAssignment)
                              Return ar.AssignmentUser.ID = userID
                          End Function)
            lstvLeaderList.Items.Remove(foundItem)

            For Each li As ListViewItem In lstvLeaderList.Items
                li.Text = li.Index + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Assistant counterpart of RemoveInheritedLeader, without renumbering.
    ''' </summary>
    Private Sub RemoveInheritedTeamAssistant(ByVal userID As ULong)
        Dim foundItem As ListViewItem = Nothing
        For Each li As ListViewItem In lstvAssistantList.Items
            Dim role As EvroLor.Utils.UserLevelAssignment = li.Tag
            If role.AssignmentUser.ID = userID Then
                foundItem = li
            End If
        Next

        If foundItem IsNot Nothing Then
            Dim tag As List(Of EvroLor.Utils.UserLevelAssignment) = lstvAssistantList.Tag
            tag.RemoveAll(Function(ar As EvroLor.Utils.UserLevelAssignment)
                              Return ar.AssignmentUser.ID = userID
                          End Function)
            lstvAssistantList.Items.Remove(foundItem)
        End If
    End Sub

    ''' <summary>
    ''' Receives users picked in the selection dialog. If any of them is already an assistant, the
    ''' whole batch is rejected with a warning and nothing is added.
    ''' </summary>
    Private Sub AddUsersToLeaders(ByVal users As IEnumerable(Of EvroLor.Utils.AbsenceUser))
        If users IsNot Nothing Then
            If users.Any(Function(au As EvroLor.Utils.AbsenceUser)
                             Return CType(lstvAssistantList.Tag, List(Of EvroLor.Utils.UserLevelAssignment)).Exists(Function(ul As EvroLor.Utils.UserLevelAssignment)
                                                                                                                        Return ul.AssignmentUser.ID = au.ID
                                                                                                                    End Function)
                         End Function) Then
                MessageBox.Show(My.Resources.MSG_LevelConflict_alta, "Urlaubsmanager 4", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                For Each user As EvroLor.Utils.AbsenceUser In users
                    Dim savedUser As EvroLor.Utils.AbsenceUser = user
                    Dim userID As ULong = savedUser.ID
                    ' Users already in the leader Tag list are skipped, so selecting an existing
                    ' leader again has no effect.
                    If Not CType(lstvLeaderList.Tag, List(Of EvroLor.Utils.UserLevelAssignment)).Exists(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                                                                                            Return ar.AssignmentUser.ID = userID
                                                                                                        End Function) Then

                        'remove ruleset from inherited users of parent org units. Otherwise they are also shown twice, e.g. as inherited and also as direct member.
                        RemoveInheritedLeader(savedUser.ID)

                        ' A new assignment binds the user to the edited unit, so it counts as the
                        ' unit's own entry and can be removed or moved.
                        AddEntryToLeaders(New EvroLor.Utils.UserLevelAssignment(user, _orgUnit), True)

                        ' Re-adding a user removed earlier in the same session cancels that user's
                        ' pending deletion.
                        _leadersToDelete.RemoveAll(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                                       Return ar.AssignmentUser.ID = savedUser.ID
                                                   End Function)
                    End If
                Next

                ' Buttons and row numbers are updated once after the whole batch rather than per
                ' user.
                SetLeaderButtons()
                UpdateLeaderPriorities()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddUsersToLeaders for assistants, rejecting the batch with the same warning if any
    ''' selected user is already a leader.
    ''' </summary>
    Private Sub AddUsersToAssistants(ByVal users As List(Of EvroLor.Utils.AbsenceUser))
        If users IsNot Nothing Then
            If users.Any(Function(au As EvroLor.Utils.AbsenceUser)
                             Return CType(lstvLeaderList.Tag, List(Of EvroLor.Utils.UserLevelAssignment)).Exists(Function(ul As EvroLor.Utils.UserLevelAssignment)
                                                                                                 Return ul.AssignmentUser.ID = au.ID
                                                                                             End Function)
                         End Function) Then
                MessageBox.Show(My.Resources.MSG_LevelConflict_alta, "Urlaubsmanager 4", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                For Each user As EvroLor.Utils.AbsenceUser In users
                    Dim savedUser As EvroLor.Utils.AbsenceUser = user
                    Dim userID As ULong = savedUser.ID
                    ' The Tag list includes inherited assistants, so a user who is already
                    ' inherited here is not added again as a direct assistant.
                    If Not CType(lstvAssistantList.Tag, List(Of EvroLor.Utils.UserLevelAssignment)).Exists(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                                                                                               Return ar.AssignmentUser.ID = userID
                                                                                                           End Function) Then


                        AddEntryToAssistants(New EvroLor.Utils.UserLevelAssignment(user, _orgUnit))

                        _assistantsToDelete.RemoveAll(Function(ar As EvroLor.Utils.UserLevelAssignment)
                                                          Return ar.AssignmentUser.ID = savedUser.ID
                                                      End Function)
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes each leader row's 1-based position into its first column; for example, the row at
    ''' index 0 shows "1".
    ''' </summary>
    Private Sub UpdateLeaderPriorities()
        For Each li As ListViewItem In lstvLeaderList.Items
            li.Text = (li.Index + 1).ToString
        Next

    End Sub

    ''' <summary>
    ''' Returns -1 when y has a higher Priority than x, and 0 in every other case.
    ''' </summary>
    Private Function CompareByPriority(ByVal x As EvroLor.UserManagement.User, ByVal y As EvroLor.UserManagement.User) As Integer
        If y.Priority > x.Priority Then
            Return -1
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' All three leader buttons start disabled and are enabled again only when the selected row is
    ''' the unit's own leader.
    ''' </summary>
    Private Sub SetLeaderButtons()
        btnLeaderUp.Enabled = False
        btnLeaderDown.Enabled = False
        btnRemoveLeader.Enabled = False

        If lstvLeaderList.SelectedItems.Count <> 0 AndAlso CType(lstvLeaderList.SelectedItems(0).Tag, EvroLor.Utils.UserLevelAssignment).AssignedUnit.ID = Me._orgUnit.ID Then
            btnRemoveLeader.Enabled = True
            ' Moving up is allowed for any row except the first one.
            If lstvLeaderList.SelectedItems(0).Index > 0 Then
                btnLeaderUp.Enabled = True
            End If

            ' Moving down is allowed only when a next row exists and it also belongs to this unit,
            ' so an own leader cannot be moved into the inherited rows below.
            If lstvLeaderList.SelectedItems(0).Index <> lstvLeaderList.Items.Count - 1 AndAlso CType(lstvLeaderList.Items(lstvLeaderList.SelectedIndices(0) + 1).Tag, EvroLor.Utils.UserLevelAssignment).AssignedUnit.ID = Me._orgUnit.ID Then
                btnLeaderDown.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the remove button depends on selection, and it is enabled only for the unit's own
    ''' assistants.
    ''' </summary>
    Private Sub SetAssistantButtons()
        btnRemoveAssistant.Enabled = False

        If lstvAssistantList.SelectedItems.Count <> 0 AndAlso CType(lstvAssistantList.SelectedItems(0).Tag, EvroLor.Utils.UserLevelAssignment).AssignedUnit.ID = Me._orgUnit.ID Then
            btnRemoveAssistant.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the notification-receiver rows: one row per user, with every later rule for the same
    ''' user merged into that row.
    ''' </summary>
    Private Sub LoadExtendedNotifications()
        Dim notifications As EvroLor.Utils.ExtendedNotificationRuleList = Program.UM4.GetExtendedNotificationList(_orgUnit)

        If notifications IsNot Nothing Then
            Dim notifIDList As New List(Of ULong)
            For Each notif As EvroLor.Utils.ExtendedNotificationRule In notifications
                ' The first-rule branch and the last branch do the same thing; both record a new
                ' user ID and create a row.
                If notifIDList.Count = 0 Then
                    notifIDList.Add(notif.User.ID)
                    AddNotificationsRuleAsNewItem(notif)
                ElseIf notifIDList.Contains(notif.User.ID) Then
                    AddNotificationsRuleIntoExistingItem(notif)
                Else
                    notifIDList.Add(notif.User.ID)
                    AddNotificationsRuleAsNewItem(notif)
                End If
            Next

            ' The sorter is set only for this single sort on column 0 and then cleared, so later
            ' insertions keep their position.
            lstvNotificationReceivers.ListViewItemSorter = New ListViewItemComparer(0, SortOrder.Ascending)
            lstvNotificationReceivers.Sort()
            lstvNotificationReceivers.ListViewItemSorter = Nothing

            ' The list of user IDs shown becomes the Tag, which
            ' AddNotificationsRulesToNotificationRulesList appends to.
            lstvNotificationReceivers.Tag = notifIDList
        End If
    End Sub

    ''' <summary>
    ''' Adds one receiver row for a whole rule list. The list must contain at least one rule,
    ''' because user data is read from its first element.
    ''' </summary>
    Private Sub AddNotificationsRulesToNotificationRulesList(ByVal notificationsRules As EvroLor.Utils.ExtendedNotificationRuleList)
        If notificationsRules IsNot Nothing Then
            Dim user As ULong = notificationsRules(0).User.ID
            Dim li As New ListViewItem(user.ToString.PadLeft(8, "0"c))
            li.Tag = notificationsRules 'Tag for extended notification
            If notificationsRules(0).User.Gender = EvroLor.UserManagement.Gender.Female Then
                li.ImageIndex = 1
            Else
                li.ImageIndex = 0
            End If

            li.SubItems.Add(notificationsRules(0).User.FirstName) 'Vorname
            li.SubItems.Add(notificationsRules(0).User.SurName) 'Nachname
            li.SubItems.Add(notificationsRules(0).User.OrgUnit.Name) 'Organisationseinheit
            li.SubItems.Add(notificationsRules(0).User.Email) 'E-Mail-Adresse

            Dim count As Integer = 0

            ' The last column counts only rules with SendMail set; for example, three rules of
            ' which two send mail show "2".
            For Each notif As EvroLor.Utils.ExtendedNotificationRule In CType(li.Tag, EvroLor.Utils.ExtendedNotificationRuleList)
                If notif.SendMail Then
                    count += 1
                End If
            Next

            li.SubItems.Add(count.ToString)

            lstvNotificationReceivers.Items.Add(li)

            ' LoadExtendedNotifications must have run first so that the Tag is a List(Of ULong).
            Dim tag As List(Of ULong) = lstvNotificationReceivers.Tag
            tag.Add(notificationsRules(0).User.ID)
        End If
    End Sub


    ''' <summary>
    ''' Finds the row whose first rule belongs to the same user, stopping at the first match, and
    ''' appends the rule to that row's list.
    ''' </summary>
    Private Sub AddNotificationsRuleIntoExistingItem(ByVal notificationsRule As EvroLor.Utils.ExtendedNotificationRule)
        If notificationsRule IsNot Nothing Then
            Dim li As ListViewItem = Nothing
            For Each it As ListViewItem In lstvNotificationReceivers.Items
                If CType(it.Tag, EvroLor.Utils.ExtendedNotificationRuleList)(0).User.ID = notificationsRule.User.ID Then
                    li = it
                    Exit For
                End If
            Next

            If li IsNot Nothing Then
                CType(li.Tag, EvroLor.Utils.ExtendedNotificationRuleList).Add(notificationsRule)
                ' The last sub-item is overwritten with the total number of rules in the row's
                ' list.
                li.SubItems(li.SubItems.Count - 1).Text = CType(li.Tag, EvroLor.Utils.ExtendedNotificationRuleList).Count.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a row whose Tag is a new rule list holding only this rule, so its count column starts
    ''' at "1".
    ''' </summary>
    Private Sub AddNotificationsRuleAsNewItem(ByVal notificationsRule As EvroLor.Utils.ExtendedNotificationRule)
        If notificationsRule IsNot Nothing Then
            Dim li As New ListViewItem(notificationsRule.User.ID.ToString.PadLeft(8, "0"c))
            Dim notifList As New EvroLor.Utils.ExtendedNotificationRuleList
            notifList.Add(notificationsRule)
            li.Tag = notifList 'Tag for extended notification
            If notificationsRule.User.Gender = EvroLor.UserManagement.Gender.Female Then
                li.ImageIndex = 1
            Else
                li.ImageIndex = 0
            End If

            li.SubItems.Add(notificationsRule.User.FirstName) 'Vorname
            li.SubItems.Add(notificationsRule.User.SurName) 'Nachname
            li.SubItems.Add(notificationsRule.User.OrgUnit.Name) 'Organisationseinheit
            li.SubItems.Add(notificationsRule.User.Email) 'E-Mail-Adresse
            li.SubItems.Add(notifList.Count.ToString)

            lstvNotificationReceivers.Items.Add(li)

        End If
    End Sub

    ''' <summary>
    ''' Both color pickers refresh the same preview through SetPreviewColor.
    ''' </summary>
    Private Sub cpbBackColor_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cpbBackColor.SelectedColorChanged
        SetPreviewColor()
    End Sub

    Private Sub cpbForeColor_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cpbForeColor.SelectedColorChanged
        SetPreviewColor()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAddLeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLeader.Click
        ' The selection dialog is modal; users confirmed in it reach AddUsersToLeaders through its
        ' Saved event.
        Dim add As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)
        ' The handler is attached before ShowDialog so that a save made while the dialog is open
        ' is delivered.
        AddHandler add.Saved, AddressOf AddUsersToLeaders
        add.ShowDialog()
    End Sub

    Private Sub btnRemoveLeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLeader.Click
        RemoveFromLeaders()
    End Sub

    ''' <summary>
    ''' Moves the single selected row up one position by removing it and inserting it again one
    ''' index earlier.
    ''' </summary>
    Private Sub btnLeaderUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeaderUp.Click
        If lstvLeaderList.SelectedItems.Count = 1 Then
            Dim oldIndex As Integer = lstvLeaderList.SelectedItems(0).Index
            If oldIndex > 0 Then


                Dim li As ListViewItem = lstvLeaderList.SelectedItems(0)

                lstvLeaderList.Items.RemoveAt(oldIndex)
                lstvLeaderList.Items.Insert(oldIndex - 1, li)

                ' The moved row is selected again, so it stays selected at its new position and
                ' SetLeaderButtons runs through the selection-change handler.
                li.Selected = True

                ' Renumbers the rows so the displayed numbers follow the new order; for example,
                ' the row moved from index 2 to 1 now shows "2".
                UpdateLeaderPriorities()
            End If

        End If
    End Sub

    Private Sub btnLeaderDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeaderDown.Click
        If lstvLeaderList.SelectedItems.Count = 1 Then
            Dim oldIndex As Integer = lstvLeaderList.SelectedItems(0).Index
            ' The last row cannot move down; SetLeaderButtons also stops moves into inherited
            ' rows.
            If oldIndex < lstvLeaderList.Items.Count - 1 Then

                Dim li As ListViewItem = lstvLeaderList.SelectedItems(0)

                lstvLeaderList.Items.RemoveAt(oldIndex)
                lstvLeaderList.Items.Insert(oldIndex + 1, li)

                li.Selected = True
                UpdateLeaderPriorities()

            End If
        End If
    End Sub

    Private Sub lstvLeaderList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvLeaderList.SelectedIndexChanged
        SetLeaderButtons()
    End Sub

    Private Sub lstvAssistantList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvAssistantList.SelectedIndexChanged
        SetAssistantButtons()
    End Sub

    ''' <summary>
    ''' Setting the unit stores it and then calls AssignOrganisationalUnitData every time, even when
    ''' the same unit is set again.
    ''' </summary>
    Public Property OrgUnit As EvroLor.Utils.AbsenceOrganisationalUnit
        Get
            Return _orgUnit
        End Get
        Set(ByVal value As EvroLor.Utils.AbsenceOrganisationalUnit)
            _orgUnit = value
            AssignOrganisationalUnitData()
        End Set
    End Property

    ''' <summary>
    ''' Same flow as btnAddLeader_Click, with confirmed users going to AddUsersToAssistants.
    ''' </summary>
    Private Sub btnAddAssistant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAssistant.Click
        Dim add As New EvroLor.Controls.FormEvrolorUserSelection(Program.UM4, EvroLor.Controls.FormEvrolorUserSelection.modes.standard)
        AddHandler add.Saved, AddressOf AddUsersToAssistants
        add.ShowDialog()
    End Sub

    Private Sub btnRemoveAssistant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAssistant.Click
        Me.RemoveFromAssistants()
    End Sub

    ''' <summary>
    ''' Keeps the color preview label showing the name as it is typed and refreshes the title to
    ''' match.
    ''' </summary>
    Private Sub txtOrganisationalUnitName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrganisationalUnitName.TextChanged
        Me.lblColorPreview.Text = txtOrganisationalUnitName.Text
        UpdateTitle()
    End Sub


End Class
