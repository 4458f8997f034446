' Edits and saves one organisational unit and its leaders, assistants, work days, authorisations
' and extended notification rules. On load, the form fills the authorisation checklist. Rights
' held by a parent unit are shown in red and cannot be unchecked. The calendar chooser depends on
' the GLOBAL_SYNCHRONIZATION parameter: "1" offers Exchange public folders, and any other value
' offers a MAPI folder picker. Saving first writes a fresh unit object built from the controls,
' and only a positive returned ID lets the dependent writes run under that ID. Notification
' receivers are tracked through a list of user IDs kept in the receivers list view's Tag.
Imports DevComponents.DotNetBar
Imports Microsoft.Exchange.WebServices.Data
Imports EvroLor.Controls
Imports EvroLor.UserManagement
Imports EvroLor.Utils


Partial Public Class FormSetOrganisationalUnit
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "Subs and functions"
    ''' <summary>
    ''' The unit is written first because every later write needs the ID it returns. If that ID is
    ''' not positive, nothing else is saved, Saved is not raised, and the form still closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Speichern der Organisationseinheit
        Dim myReturn As Integer = 0
        Dim oOrgUnit As New EvroLor.Utils.AbsenceOrganisationalUnit

        oOrgUnit.ID = _orgUnit.ID
        ' An Int32.MaxValue ID is sent as 0, and the positive ID that comes back replaces it on
        ' both objects.
        If oOrgUnit.ID = Int32.MaxValue Then oOrgUnit.ID = 0

        oOrgUnit.Name = txtOrganisationalUnitName.Text
        oOrgUnit.BackColor = cpbBackColor.SelectedColor.ToArgb()
        oOrgUnit.ForeColor = cpbForeColor.SelectedColor.ToArgb()
        oOrgUnit.MinPresentPersons = CInt(numMinPresentPersons.Value)

        oOrgUnit.MaxAbsentPersons = CInt(numMaxAbsentPersons.Value)
        oOrgUnit.Parent = _orgUnit.Parent
        oOrgUnit.WorkDays = Me.PanelPeriodicWorkingDay1.WorkDays

        ' Starts empty so that a missing, untagged or non-calendar selection saves no Exchange
        ' calendar.
        oOrgUnit.ExchangeCalendar = String.Empty
        If Program.UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") = "1" Then
            If Not Me.cboPublicFolders.SelectedItem Is Nothing Then
                If Not DirectCast(Me.cboPublicFolders.SelectedItem, ComboBoxItem).Tag Is Nothing Then
                    ' Only a CalendarFolder tag counts. Other folder types leave the field empty.
                    If TypeOf (DirectCast(Me.cboPublicFolders.SelectedItem, ComboBoxItem).Tag) Is CalendarFolder Then
                        Dim publicfolder As Folder = CType(DirectCast(Me.cboPublicFolders.SelectedItem, ComboBoxItem).Tag, Folder)
                        ' Stored in the same hex form that FillExchangeFolders compares against
                        ' when it preselects the combo item.
                        oOrgUnit.ExchangeCalendar = Program.FormUrlaubsManager.EwsIDToHexID(publicfolder.Id.UniqueId)
                    End If
                End If
            End If
        Else
            ' Whatever the Tag holds is saved. btnMapiCalendar_Click puts the picked folder's
            ' EntryID there.
            oOrgUnit.ExchangeCalendar = CType(Me.txtMapiCalendar.Tag, String)
        End If

        myReturn = Program.UM4.SetOrganisationalUnit(oOrgUnit)

        If myReturn > 0 Then
            oOrgUnit.ID = myReturn
            ' A new unit's leaders and assistants are written against the ID just returned.
            _orgUnit.ID = myReturn


            ' Only exactly "0" stores the store ID. "1" takes the Exchange branch above, and any
            ' other value saves the MAPI entry ID without a store ID. Until the reassignment
            ' further down, _orgUnit is still the unit the dialog opened with, under its stored ID.
            If Program.UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") = "0" Then Program.UM4.SetOrgUnitExStoreID(_orgUnit, _actStoreID)

            'First delete former leader from orgunit
            For Each oUla As UserLevelAssignment In _leadersToDelete
                ' The level is set on the user object before each call, so the call receives the
                ' user as a leader. Alias users are kept in the unit as external employees instead
                ' of being removed.
                oUla.AssignmentUser.OrgUnitLevel = OrgUnitLevels.Leader
                If oUla.AssignmentUser.UserType <> UnitUserType.UAlias Then
                    Program.UM4.DeleteUserFromOrganisationalUnit(oUla.AssignmentUser, _orgUnit)
                Else
                    oUla.AssignmentUser.OrgUnitLevel = OrgUnitLevels.ExternalEmployee
                    Program.UM4.SetUserOrganisationalUnit(oUla.AssignmentUser, _orgUnit)
                End If

            Next

            'get leaderlist from listview
            Dim ul As New List(Of AbsenceUser)
            For Each lvi As ListViewItem In lstvLeaderList.Items
                Dim oUla As UserLevelAssignment = DirectCast(lvi.Tag, UserLevelAssignment)
                ' Only assignments that belong to this unit are written. Entries assigned to
                ' another unit are skipped.
                If oUla.AssignedUnit.ID = _orgUnit.ID Then
                    oUla.AssignmentUser.OrgUnitLevel = OrgUnitLevels.Leader
                    ' The item text holds the leader priority. Text that is not an integer makes
                    ' Integer.Parse throw a FormatException.
                    oUla.AssignmentUser.Priority = Integer.Parse(lvi.Text)
                    ' A leader whose home unit is a different unit is saved with the Control user
                    ' type.
                    If oUla.AssignmentUser.OrgUnit.ID <> _orgUnit.ID Then oUla.AssignmentUser.UserType = UnitUserType.Control
                    Program.UM4.SetUserOrganisationalUnit(oUla.AssignmentUser, _orgUnit)
                    ul.Add(oUla.AssignmentUser)
                End If
            Next

            'remove assistant which are promoted to leaders
            _assistantsToDelete.RemoveAll(Function(ual As UserLevelAssignment) ul.Contains(ual.AssignmentUser))

            For Each oUla As UserLevelAssignment In _assistantsToDelete
                oUla.AssignmentUser.OrgUnitLevel = OrgUnitLevels.Assistant

                ' After deleting the assistant assignment, a user whose home unit is this unit is
                ' written back as an external employee, so they stay a member.
                Program.UM4.DeleteUserFromOrganisationalUnit(oUla.AssignmentUser, _orgUnit)
                If oUla.AssignmentUser.OrgUnit.ID = _orgUnit.ID Then
                    oUla.AssignmentUser.OrgUnitLevel = OrgUnitLevels.ExternalEmployee
                    Program.UM4.SetUserOrganisationalUnit(oUla.AssignmentUser, _orgUnit)
                End If
            Next

            For Each lvi As ListViewItem In lstvAssistantList.Items
                Dim oUla As UserLevelAssignment = DirectCast(lvi.Tag, UserLevelAssignment)
                If oUla.AssignedUnit.ID = _orgUnit.ID Then
                    oUla.AssignmentUser.OrgUnitLevel = OrgUnitLevels.Assistant
                    ' Assistants carry no ranking and are always saved with priority 0.
                    oUla.AssignmentUser.Priority = 0
                    If oUla.AssignmentUser.OrgUnit.ID <> _orgUnit.ID Then oUla.AssignmentUser.UserType = UnitUserType.Control
                    Program.UM4.SetUserOrganisationalUnit(oUla.AssignmentUser, _orgUnit)
                End If
            Next

            ' Work days are written in a separate call, after the unit row and the user
            ' assignments.
            Program.UM4.SetOrgUnitWorkDays(oOrgUnit)

            ' From here on, _orgUnit is the saved object with the returned ID. Authorisations and
            ' notification rules are bound to it.
            _orgUnit = oOrgUnit

            ' Every listed right is written, true when checked and false when not.
            ' OrgUnit.Authorisations is rebuilt to hold only the checked ones, each marked
            ' Allowed.
            OrgUnit.Authorisations.Clear()
            For Each oLvi As ListViewItem In lstvAuthorisations.Items
                Dim oDam As Authorisation = DirectCast(oLvi.Tag, Authorisation)
                If oLvi.Checked Then
                    Program.UM4.SetOrgUnitAuthorisation(_orgUnit, oDam, 0, True)
                    oDam.Allowed = True
                    OrgUnit.Authorisations.Add(oDam)
                Else
                    Program.UM4.SetOrgUnitAuthorisation(_orgUnit, oDam, 0, False)
                End If
            Next

            For Each li As ListViewItem In lstvNotificationReceivers.Items
                ' Each receiver item's Tag holds that user's rule list. Every rule is rebound to
                ' the saved unit before it is written.
                For Each xRule As ExtendedNotificationRule In DirectCast(li.Tag, ExtendedNotificationRuleList)
                    xRule.OrgUnit = _orgUnit
                    Program.UM4.SetExtendedNotification(xRule.User, xRule.OrgUnit, xRule.Type, xRule.Status, xRule.SendMail)

                    'save extended notification to db

                Next
            Next

            ' These loops run after the current rules are written, so removed rules are written
            ' last, with SendMail False.
            For Each ExtendedNotificationRule As ExtendedNotificationRule In removedRulesList
                ExtendedNotificationRule.OrgUnit = _orgUnit
                Program.UM4.SetExtendedNotification(ExtendedNotificationRule.User, ExtendedNotificationRule.OrgUnit, ExtendedNotificationRule.Type, ExtendedNotificationRule.Status, False)
            Next

            ' Raised only after a successful save, and it carries the reassigned unit object.
            RaiseEvent Saved(_orgUnit)
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the rights checklist from the full rights list minus UM_OPTIONS_RESTRICTED. A right
    ''' is checked when the unit's own list holds the same ID.
    ''' </summary>
    Private Sub FillAuthorisations()
        lstvAuthorisations.Items.Clear()
        Dim DAML As AuthorisationList = Program.UM4.GetRightsList
        Dim AML As AuthorisationList
        Dim lvi As ListViewItem

        'remove OUAuthorisations 

        Dim rlistcp As New AuthorisationList
        For Each da As Authorisation In DAML
            If da.ID = "UM_OPTIONS_RESTRICTED" Then
                rlistcp.Add(da)
            End If
        Next

        For Each da As Authorisation In rlistcp
            DAML.Remove(da)
        Next

        AML = Program.UM4.GetOrgUnitAuthorisation(_orgUnit, 0)

        Dim inheritedAuthorisations As New AuthorisationList
        ' Inherited rights are looked up only when the unit has a parent and
        ' PERMISSION_INHERITANCE is "1". Otherwise the empty list marks nothing red.
        If _orgUnit.Parent IsNot Nothing AndAlso Program.UM4.GetGlobalParameter("PERMISSION_INHERITANCE") = "1" Then
            'hold info for inherited permissions
            inheritedAuthorisations = Program.UM4.GetOrgUnitAuthorisation(_orgUnit.Parent, 0)
        End If

        For Each da As Authorisation In DAML

            lvi = New ListViewItem(da.Description)
            lvi.Tag = da
            lvi.Checked = False
            ' A linear search by ID, which stops at the first match.
            For Each xda As Authorisation In AML
                If xda.ID = da.ID Then
                    lvi.Checked = True
                    Exit For
                End If
            Next
            lstvAuthorisations.Items.Add(lvi)
            ' Lets the window process pending messages after each row, so other UI events can run
            ' while the list fills.
            Application.DoEvents()
            ' Red marks a right the parent unit holds. lstvAuthorisations_ItemCheck uses this
            ' color to block unchecking.
            If inheritedAuthorisations.AuthorisationExists(da.ID) Then lvi.ForeColor = Color.Red
        Next
        Call Colorize()


    End Sub

    ''' <summary>
    ''' Alternates row colors starting with white. Rows 0, 2 and 4 get white, and rows 1 and 3 get
    ''' light yellow. Each sub-item gets the row's color.
    ''' </summary>
    Private Sub Colorize()
        Dim ColorFlag As Boolean = False
        For Each lvi As ListViewItem In lstvAuthorisations.Items
            If ColorFlag Then
                lvi.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvi.BackColor = Color.White
            End If
            For i As Integer = 0 To lvi.SubItems.Count - 1
                lvi.SubItems.Item(i).BackColor = lvi.BackColor
            Next
            ColorFlag = Not ColorFlag
        Next
    End Sub

    ''' <summary>
    ''' Runs the administration preset first, so UM_ADM rights are included. It then checks the
    ''' listed prefixes and IDs. It only adds checks and never clears any.
    ''' </summary>
    Private Sub btnFullAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullAccess.Click

        btnAdministration_Click(Nothing, Nothing)

        For Each lvi As ListViewItem In lstvAuthorisations.Items
            Dim da As Authorisation = DirectCast(lvi.Tag, Authorisation)
            ' These prefix tests are case-sensitive, so "UM_ORG" also matches IDs such as
            ' "UM_ORG_…", but not "um_org".
            If da.ID.StartsWith("UM_ORG") Then lvi.Checked = True
            If da.ID.StartsWith("UM_ENTRY") Then lvi.Checked = True
            If da.ID.StartsWith("UM_TA") Then
                lvi.Checked = True
            End If
            If da.ID.StartsWith("UM_USR") Then lvi.Checked = True
            If da.ID = "UM_REPORTS" Then lvi.Checked = True
            If da.ID = "UM_WEB_MODUL_AVALIABLE" Then lvi.Checked = True
            If da.ID = "UM_ALLOWED_TO_EDIT_YEAR_DATA" Then lvi.Checked = True
            If da.ID = "UM_DATEBARS_ADMINISTRATION" Then lvi.Checked = True

        Next

    End Sub

    Private Sub btnAdministration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdministration.Click
        'Rollen und Orgeinheiten
        For Each lvi As ListViewItem In lstvAuthorisations.Items
            Dim da As Authorisation = DirectCast(lvi.Tag, Authorisation)
            If da.ID.StartsWith("UM_ADM") Then lvi.Checked = True
        Next
    End Sub

    Private Sub btnFromUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromUser.Click

    End Sub


    ''' <summary>
    ''' Setting Checked raises ItemCheck, so red inherited rights snap back to checked and only the
    ''' unit's own rights are cleared.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        'Selektierte Rechte entfernen
        For Each lvi As ListViewItem In lstvAuthorisations.Items
            lvi.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' AssignOrganisationalUnitData runs first. The title reads the name box it fills, and the
    ''' other loaders read the unit.
    ''' </summary>
    Private Sub FormSetOrganisationalUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AssignOrganisationalUnitData()
        LoadLevelUsers()
        SetLeaderButtons()
        FillAuthorisations()

        LoadExtendedNotifications()


        ' The designer title is captured once, so repeated UpdateTitle calls replace the suffix
        ' instead of appending another one.
        _preTitle = Me.Text
        UpdateTitle()

        If Program.UM4.GetGlobalParameter("GLOBAL_SYNCHRONIZATION") = "1" Then
            FillExchangeFolders()
        Else
            LoadMapiFolder()
        End If


    End Sub

    Private Sub UpdateTitle()
        ' With an empty base title the caption is left unchanged. With "Unit" and the name
        ' "Sales", it becomes "Unit - Sales".
        If _preTitle.Length > 0 Then
            Me.Text = _preTitle & " - " & Me.txtOrganisationalUnitName.Text
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Any change to a red item is forced back to Checked, so rights inherited from the parent
    ''' cannot be removed here.
    ''' </summary>
    Private Sub lstvAuthorisations_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstvAuthorisations.ItemCheck
        If lstvAuthorisations.Items(e.Index).ForeColor = Color.Red Then
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' The user selection dialog runs without checkboxes. Its Saved event continues in
    ''' NotificationUserSelected.
    ''' </summary>
    Private Sub btnAddExtendedNotification_Click(sender As Object, e As EventArgs) Handles btnAddExtendedNotification.Click
        Dim myForm As New FormEvrolorUserSelection(Nothing, FormEvrolorUserSelection.modes.standard)
        myForm.Manager = Program.UM4
        myForm.ShowCheckBoxes = False

        AddHandler myForm.Saved, AddressOf NotificationUserSelected
        myForm.ShowDialog()
    End Sub

    Private Sub NotificationUserSelected(ul As List(Of AbsenceUser))
        ' Only the first selected user is used. An empty or missing selection does nothing.
        If ul Is Nothing OrElse ul.Count = 0 Then Exit Sub
        ' The Tag's list holds the IDs of users who already have a receiver entry, so a second
        ' entry for the same user is refused with a message.
        If DirectCast(lstvNotificationReceivers.Tag, List(Of ULong)).Contains(ul(0).ID) Then
            MessageBox.Show(My.Resources.MSG_ExtendedNotificationsAlreadyExists)
            Exit Sub
        End If

        ' Iterates over a copy, because items are removed from removedRulesList inside the loop.
        ' Dropping the queued removals for this user keeps the save from writing them, with
        ' SendMail False, after the new rules.
        For Each xRule As ExtendedNotificationRule In removedRulesList.ToList
            If xRule.User.ID = ul(0).ID Then
                removedRulesList.Remove(xRule)
            End If
        Next

        Dim newForm As New FormExtendedNotifications
        newForm.NewUser = ul(0)
        newForm.OrgUnit = _orgUnit

        AddHandler newForm.Saved, AddressOf NotificationEditSaved
        newForm.ShowDialog()
    End Sub

    Private Sub btnEditExtendedNotification_Click(sender As Object, e As EventArgs) Handles btnEditExtendedNotification.Click
        If lstvNotificationReceivers.SelectedItems Is Nothing OrElse lstvNotificationReceivers.SelectedItems.Count = 0 Then Exit Sub

        Dim newForm As New FormExtendedNotifications
        ' Edits the rule list of the first selected receiver. The result comes back through
        ' NotificationEditSaved.
        newForm.OldList = DirectCast(lstvNotificationReceivers.SelectedItems(0).Tag, ExtendedNotificationRuleList)
        newForm.OrgUnit = _orgUnit

        AddHandler newForm.Saved, AddressOf NotificationEditSaved
        newForm.ShowDialog()

    End Sub

    Private Sub lstvNotificationReceivers_DoubleClick(sender As Object, e As EventArgs) Handles lstvNotificationReceivers.DoubleClick
        If lstvNotificationReceivers.SelectedItems Is Nothing OrElse lstvNotificationReceivers.SelectedItems.Count = 0 Then Exit Sub

        Dim newForm As New FormExtendedNotifications
        ' Does the same as the edit button, for a double click on a receiver.
        newForm.OldList = DirectCast(lstvNotificationReceivers.SelectedItems(0).Tag, ExtendedNotificationRuleList)
        newForm.OrgUnit = _orgUnit

        AddHandler newForm.Saved, AddressOf NotificationEditSaved
        newForm.ShowDialog()
    End Sub

    Private Sub lstvNotificationReceivers_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lstvNotificationReceivers.ItemSelectionChanged
        ' Edit and remove are enabled only while a receiver is selected.
        If lstvNotificationReceivers.SelectedItems Is Nothing OrElse lstvNotificationReceivers.SelectedItems.Count = 0 Then
            btnEditExtendedNotification.Enabled = False
            btnRemoveExtendedNotification.Enabled = False
        Else
            btnEditExtendedNotification.Enabled = True
            btnRemoveExtendedNotification.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' New rule lists are added directly. An edited list replaces the existing item whose first
    ''' rule has the same user ID, and that ID is taken out of the Tag's list before the list is
    ''' added again.
    ''' </summary>
    Private Sub NotificationEditSaved(rulesList As ExtendedNotificationRuleList, newMode As Boolean)
        If newMode Then
            AddNotificationsRulesToNotificationRulesList(rulesList)
            Exit Sub
        End If

        For Each lvi As ListViewItem In lstvNotificationReceivers.Items
            ' Relies on every rule list holding at least one rule, since only element 0 is read
            ' for the user ID.
            If DirectCast(lvi.Tag, ExtendedNotificationRuleList)(0).User.ID = rulesList(0).User.ID Then
                lstvNotificationReceivers.Items.Remove(lvi)
                DirectCast(lstvNotificationReceivers.Tag, List(Of ULong)).Remove(rulesList(0).User.ID)
                Exit For
            End If
        Next
        AddNotificationsRulesToNotificationRulesList(rulesList)
    End Sub

    Private Sub btnRemoveExtendedNotification_Click(sender As Object, e As EventArgs) Handles btnRemoveExtendedNotification.Click

        ' Uses the first selected item. The button is enabled only while something is selected.
        ' The rules are switched off and queued, so btnSave_Click writes them with SendMail False.
        For Each xNot As ExtendedNotificationRule In DirectCast(lstvNotificationReceivers.SelectedItems(0).Tag, ExtendedNotificationRuleList)
            xNot.SendMail = False
        Next

        removedRulesList.AddRange(DirectCast(lstvNotificationReceivers.SelectedItems(0).Tag, ExtendedNotificationRuleList))
        ' Removing the user ID from the Tag's list lets the same user be added again later.
        DirectCast(lstvNotificationReceivers.Tag, List(Of ULong)).Remove(DirectCast(lstvNotificationReceivers.SelectedItems(0).Tag, ExtendedNotificationRuleList)(0).User.ID)

        lstvNotificationReceivers.Items.Remove(lstvNotificationReceivers.SelectedItems(0))

    End Sub

    ''' <summary>
    ''' Offers the Exchange public calendars that the main window has read, selecting the unit's own.
    ''' </summary>
    Private Sub FillExchangeFolders()
        ' Hides the MAPI controls and shows the Exchange combo instead.
        flpMapiCalendar.Visible = False
        lblExchangeCalendar.Visible = True
        cboPublicFolders.Visible = True
        cboPublicFolders.DisplayMember = "Text"
        cboPublicFolders.Items.Clear()
        For Each publicfolder As Folder In Program.FormUrlaubsManager.ExchangePublicFolders
            Dim item As New ComboBoxItem(publicfolder.DisplayName, publicfolder.DisplayName) With {.Tag = publicfolder}
            cboPublicFolders.Items.Add(item)
            ' An empty stored calendar selects nothing. If several folders match, the last one
            ' stays selected.
            If _orgUnit.ExchangeCalendar <> String.Empty AndAlso _orgUnit.ExchangeCalendar = Program.FormUrlaubsManager.EwsIDToHexID(publicfolder.Id.UniqueId) Then
                cboPublicFolders.SelectedItem = item
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a display path by walking up from the folder. The walk stops at a mail-type ancestor
    ''' and puts its store name in front, or stops at IPM_SUBTREE without adding it. A root folder
    ''' with no parent also gets its store name. For example, Team under Shared under a mail folder
    ''' in store S gives "S\Shared\Team". Any error returns "".
    ''' </summary>
    Function TranslateFolderPath(Item As Redemption.RDOFolder) As String

        Dim myfolder As Redemption.RDOFolder
        Dim sPath As String

        On Error GoTo fehler

        'If just site has been selectet no parent will be found and
        'an error is generated. If this function was started by
        'clicking on a treeview node a parent must be found

        sPath = ""
        If Item Is Nothing Then Return ""
        myfolder = Item
        sPath = myfolder.Name & sPath
        While myfolder.Parent IsNot Nothing
            myfolder = myfolder.Parent
            If myfolder.DefaultItemType = Redemption.rdoItemType.olMailItem Then
                sPath = myfolder.Store.Name & "\" & sPath
                Exit While
            End If
            If myfolder.Name = "IPM_SUBTREE" Then Exit While
            If myfolder.Parent Is Nothing Then
                sPath = myfolder.Store.Name & "\" & sPath
            Else
                sPath = myfolder.Name & "\" & sPath
            End If

        End While

        Return sPath
fehler:
        Return ""

    End Function

    ''' <summary>
    ''' Opens a Redemption session with default logon values and lets the user pick a folder. A
    ''' failed logon or a failed pick ends silently, and the picked values stay as they were.
    ''' </summary>
    Private Sub btnMapiCalendar_Click(sender As Object, e As EventArgs) Handles btnMapiCalendar.Click
        Dim session As Redemption.RDOSession = Nothing

        Try
            session = RedemptionLoader.new_RDOSession()
            session.Logon(, , , , , )
        Catch ex As Exception
            Return
        End Try


        Dim folder As Redemption.RDOFolder = Nothing
        Try
            folder = session.PickFolder(, "Kalenderauswahl", , , )
        Catch ex As Exception
            session.Logoff()
            Return
        End Try

        Try
            ' Only appointment folders are taken. The shown path, the store ID used by the save
            ' when GLOBAL_SYNCHRONIZATION is "0", and the EntryID in the Tag are set together.
            If folder.DefaultItemType = Redemption.rdoItemType.olAppointmentItem Then
                Me.txtMapiCalendar.Text = Me.TranslateFolderPath(folder)
                _actStoreID = folder.StoreID
                Me.txtMapiCalendar.Tag = folder.EntryID
            Else
                MsgBox("Selektierter Ordner ist kein Kalenderordner.")
            End If

        Catch ex As Exception

        End Try
        ' Reached after any error in the block above, because the Catch swallows it. The session
        ' therefore always logs off once a folder pick has returned.
        session.Logoff()

    End Sub
End Class
