' Manages the employee side of a report options form: it loads plugin default options into the
' date and year controls, checks that the chosen report has the employees or org unit it needs,
' and fills the employee list view from a selection dialog, a CSV file of user IDs or an org unit.
' lstEmployees is the shared state, and each item's Tag holds the user object whose ID the other
' methods read back. SetUserEmployeeList, OpenEmployeeList and AddEmployeeByOrgUnit fill it, while
' GetSelectedUsers and SaveEmployeeList read it. Colorize repaints the alternating rows after a
' rebuild. ProofEmployeeSelection acts as a gate: it shows a message and returns False when a
' requirement is not met.
Imports System.Text
Imports Evrolor.Common
Imports Evrolor.Common.Languages
Imports EvroLor
Imports EvroLor.UserManagement
Imports DevComponents.DotNetBar
Imports EvroLor.Controls
Imports EvroLor.Database
Imports PluginInterface
Imports Microsoft.Reporting.WinForms
Imports EvroLor.Evrolor.Businnes
Imports Zeiterfassung.Database

Partial Class FormReportOptions
    Inherits Office2007Form

    ''' <summary>
    ''' Returns False when the plugin gives no configuration or uses DefaultOptions, and True
    ''' otherwise. Only for an options type that is neither DefaultOptions nor PluginProvidesOptions
    ''' does it show date and year controls, according to which of the keys StartDate, EndDate and
    ''' SelectedYear exist. If any of them exists, it switches to the settings tab.
    ''' </summary>
    Private Function LoadPluginDefaultOptions(plugin As IReportPlugin) As Boolean
        Dim pluginConfig = plugin.GetConfiguration(True)
        Dim rdlcHasStartDateOrEndDate As Boolean = False
        If (IsNothing(pluginConfig) OrElse (plugin.ReportPluginOptions = ReportPluginOptionsType.DefaultOptions)) Then
            Return False
        Else
            If (Not (plugin.ReportPluginOptions = ReportPluginOptionsType.PluginProvidesOptions)) Then
                ' Despite its name, this flag is also set by SelectedYear, so any one of the three
                ' keys brings the settings tab forward.
                rdlcHasStartDateOrEndDate = pluginConfig.ConfigData.ContainsKey("StartDate")
                dtiFrom.Visible = pluginConfig.ConfigData.ContainsKey("StartDate")
                ' The property is passed ByRef as Object, so VB writes the converted value back
                ' into dtiFrom.Value after the call. It writes back the unchanged value when
                ' conversion fails.
                TryParseValue(pluginConfig, "StartDate", dtiFrom.Value)
                If (pluginConfig.ConfigData.ContainsKey("EndDate")) Then
                    lblUntil.Visible = True
                    dtiUntil.Visible = True
                    rdlcHasStartDateOrEndDate = True
                    TryParseValue(pluginConfig, "EndDate", dtiUntil.Value)
                End If
                If (pluginConfig.ConfigData.ContainsKey("SelectedYear")) Then
                    ' New Integer only supplies Integer as the target type, and the converted
                    ' number is thrown away. The combo box gets the raw configuration string only
                    ' when it parses as an Integer.
                    If (TryParseValue(pluginConfig, "SelectedYear", New Integer)) Then
                        cboReportYear.Text = pluginConfig.ConfigData("SelectedYear")
                        cboReportYear.Visible = True
                        rdlcHasStartDateOrEndDate = True
                    End If
                End If
                If (rdlcHasStartDateOrEndDate = True) Then
                    tiSettings.Visible = True
                    tcReportOptions.SelectedTab = tiSettings
                End If
            End If
            ' A PluginProvidesOptions plugin also reaches this line and returns True without
            ' touching any control.
            Return True
        End If
    End Function

    ''' <summary>
    ''' This function checks the {value} of key in ConfigData of the {pluginConfig}. If {value} is equal or castable to {parameterValue}'s type {True} will be returned.
    ''' </summary>
    ''' <returns></returns>
    Private Function TryParseValue(pluginConfig As PluginConfiguration, parameterName As String, ByRef parameterValue As Object) As Boolean

        'if key in config exists, get value.

        Dim keyValue As String = String.Empty
        ' The target type comes from the current value, so a Nothing argument gives no type to
        ' convert to and is rejected.
        If ((Not pluginConfig.ConfigData.TryGetValue(parameterName, keyValue)) OrElse IsNothing(parameterValue)) Then
            Return False
        Else
            Dim pType As System.Type = parameterValue.GetType 'get parameter's type.
            'cast parameter
            Try
                ' Convert.ChangeType parses with the current culture. For example, the text "12"
                ' with an Integer argument gives 12, while "abc" throws, and the Catch turns that
                ' into False.
                parameterValue = System.Convert.ChangeType(keyValue, pType)
            Catch ex As Exception
                Return False
            End Try

            'Check again if cast was successful.
            If IsNothing(parameterValue) Then
                Return False
            Else
                Return True 'succeeded parsing the value
            End If
        End If
    End Function

    ''' <summary>
    ''' Decides by the Tag of the first selected report, which holds the report file name. No
    ''' selected report, or an unknown name without a matching plugin, yields a silent False.
    ''' </summary>
    Private Function ProofEmployeeSelection() As Boolean
        If lstReportList.SelectedItems.Count > 0 Then
            Dim rdlc = lstReportList.SelectedItems(0).Tag.ToString

            Select Case (rdlc)
                ' DetailReport and GetUser need employees highlighted in the list (SelectedItems),
                ' while most later cases only need the list to be non-empty (Items).
                Case "DetailReport.rdlc"

                    If (lstEmployees.SelectedItems.Count > 0) Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_NoEmployeeSelected, Application.ProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If


                Case "GetUser.rdlc"
                    If (lstEmployees.SelectedItems.Count > 0) Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_NoEmployeeSelected, Application.ProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                ' This report depends on the org unit combo box instead of the employee list.
                Case "EmployeeList.rdlc"
                    If (cboOrgUnits.SelectedItem IsNot Nothing) Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_NoOrgUnitSelected, Application.ProductName,
                                   MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If


                Case "RemainingLeave.rdlc"
                    If lstEmployees.Items.Count > 0 Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If


                Case "RemainingLeaveYear.rdlc"
                    If lstEmployees.Items.Count > 0 Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                Case "RemainingLeave_bySpace.rdlc"
                    If lstEmployees.Items.Count > 0 Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If


                Case "Employee_OverTime.rdlc"
                    If lstEmployees.Items.Count > 0 Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If


                Case "Summary_BirthdayList.rdlc"
                    If lstEmployees.Items.Count > 0 Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                Case "Jubilee.rdlc"

                    Return CheckUserSelection(lstEmployees.Items)

                ' With chkOrgUnit checked, the report is accepted even with an empty employee
                ' list.
                Case "SelectionEntries.rdlc"
                    If (chkOrgUnit.Checked = False) Then
                        If lstEmployees.Items.Count > 0 Then
                            Return True
                        Else
                            MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        End If
                    Else
                        Return True
                    End If

                Case "DynamicReport.rdlc"
                    If (lstEmployees.Items.Count > 0) Then
                        Return True
                    Else
                        MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If

                Case "BlancApplicationForm.rdlc"
                    Return True


                ' Matched exactly as written, without the .rdlc extension the other names carry.
                Case "Krankheitsdiagramm"

                    Return CheckUserSelection(lstEmployees.Items)

                Case Else

                    ' Unlisted names are treated as plugin reports. DefaultOptions plugins pass
                    ' without employees, and the other plugin reports need a non-empty list.
                    If (PluginManager.Instance.ValidInterface) Then

                        'custom rdlc from plugin, check if nessecary
                        Dim plugin = PluginManager.Instance.GetReportPluginByRdlcName(lstReportList.SelectedItems(0).Tag)
                        If ((Not IsNothing(plugin))) Then
                            If (plugin.ReportPluginOptions = ReportPluginOptionsType.DefaultOptions) Then
                                Return True
                            Else
                                Return CheckUserSelection(lstEmployees.Items)
                            End If
                        End If
                    End If
            End Select
        End If
        ' Reached when nothing is selected, the plugin interface is not valid, or no plugin
        ' matches the name. No message is shown in these cases.
        Return False
    End Function

    ''' <summary>
    ''' Same non-empty check and message as the inline cases above, shared by the Jubilee,
    ''' Krankheitsdiagramm and plugin branches.
    ''' </summary>
    Private Function CheckUserSelection(items As ListView.ListViewItemCollection) As Boolean
        If items.Count > 0 Then
            Return True
        Else
            MessageBox.Show(My.Resources.WORD_UserListEmpty, Application.ProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens a new modal user selection dialog. Its Saved event hands the chosen users to
    ''' SetUserEmployeeList, which replaces the list contents.
    ''' </summary>
    Private Sub SelectEmployee(Optional preselectedUsers As List(Of EvroLor.Utils.AbsenceUser) = Nothing)
        Dim dlgUserSelect = New FormEvrolorUserSelection(Program.UM4, FormEvrolorUserSelection.modes.standard)

        AddHandler dlgUserSelect.Saved, AddressOf SetUserEmployeeList
        If Not IsNothing(preselectedUsers) Then
            dlgUserSelect.SetPreselectedUsers(preselectedUsers)
        End If
        dlgUserSelect.ShowDialog()
    End Sub

    ''' <summary>
    ''' Collects users from every list item, not only the highlighted ones, and skips items whose
    ''' Tag is not an AbsenceUser.
    ''' </summary>
    Private Function GetSelectedUsers() As List(Of EvroLor.Utils.AbsenceUser)
        Dim selectedUsers As New List(Of EvroLor.Utils.AbsenceUser)
        Dim user As EvroLor.Utils.AbsenceUser
        For Each lvi As ListViewItem In lstEmployees.Items
            user = TryCast(lvi.Tag, EvroLor.Utils.AbsenceUser)
            If Not IsNothing(user) Then selectedUsers.Add(user)
        Next
        Return selectedUsers
    End Function

    ''' <summary>
    ''' Nothing leaves the list untouched and skips Colorize, while an empty list clears it.
    ''' Otherwise the users are sorted with CompareUserByUnitAndName before being added in that
    ''' order.
    ''' </summary>
    Private Sub SetUserEmployeeList(users As List(Of EvroLor.Utils.AbsenceUser))
        If users IsNot Nothing Then
            lstEmployees.Items.Clear()
            users.Sort(AddressOf CompareUserByUnitAndName)
            If users.Count > 0 Then
                For Each user As EvroLor.Utils.AbsenceUser In users
                    Dim lvi As New ListViewItem(user.UserFullName.Trim)

                    lvi.Tag = user

                    lvi.SubItems.Add(user.OrgUnit.Name)

                    Select Case user.Gender
                        Case Gender.Female
                            lvi.ImageIndex = 1
                        Case Else
                            lvi.ImageIndex = 0
                    End Select

                    'check if already in list
                    Dim alreadyInList As Boolean = False
                    ' The list was cleared above, so this check only drops a user ID that appears
                    ' more than once in the input; each ID is added once.
                    For Each item As ListViewItem In lstEmployees.Items
                        If item.Tag.ID = user.ID Then
                            alreadyInList = True
                            Exit For
                        End If
                    Next

                    If Not alreadyInList Then lstEmployees.Items.Add(lvi)

                    If (chkOrgUnit.Checked) Then
                        ' Every user is compared with the last one in sorted order, so the field
                        ' ends up holding the org unit of the last sorted user.
                        If (user.ID = users.Last.ID) Then
                            _selectedOrgUnit = user.OrgUnit
                        End If
                    End If

                    If (chkEmployee.Checked) Then
                        If (user.ID = users.Last.ID) Then
                            _selectedUser = user
                        End If
                    End If
                Next
            End If

            Colorize()
        End If
    End Sub

    ''' <summary>
    ''' Rows alternate starting with white: rows 0, 1 and 2 become white, light yellow and white.
    ''' </summary>
    Private Sub Colorize()
        Dim highLight As Boolean = False
        For Each lvi As ListViewItem In lstEmployees.Items
            If highLight Then
                lvi.BackColor = Color.FromArgb(255, 255, 192)
            Else
                lvi.BackColor = Color.White
            End If
            ' Each subitem gets the same color so that the whole row, including the org unit
            ' column, matches.
            For i As Integer = 0 To lvi.SubItems.Count - 1
                lvi.SubItems(i).BackColor = lvi.BackColor
            Next
            highLight = Not highLight
        Next
    End Sub

    ''' <summary>
    ''' Writes the IDs joined by commas with a trailing comma, so IDs 5 and 9 give "5,9,".
    ''' OpenEmployeeList reads this format back.
    ''' </summary>
    Private Sub SaveEmployeeList()
        Dim s As New StringBuilder
        For Each lvi As ListViewItem In lstEmployees.Items

            s.Append(lvi.Tag.id).Append(",")
        Next

        Using saveFile As New SaveFileDialog()
            saveFile.Filter = "CSV File (*.csv)|*.csv"
            saveFile.DefaultExt = "csv"

            If saveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                System.IO.File.WriteAllText(saveFile.FileName, s.ToString)
            Else
                ' Cancelling the dialog writes nothing.
                Return
            End If
        End Using

    End Sub

    Private Sub OpenEmployeeList()
        Dim csv As String = String.Empty
        Dim userIds As IEnumerable(Of EvroLor.UserManagement.User)
        Try
            Using openFile As New OpenFileDialog()
                openFile.Filter = "CSV File (*.csv)|*.csv"
                openFile.DefaultExt = "csv"

                If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                    csv = System.IO.File.ReadAllText(openFile.FileName)
                Else
                    ' This Return exits before Colorize and leaves the list unchanged.
                    Return
                End If
            End Using

            ' The query is deferred, so parsing and GetUser only run inside the For Each below,
            ' after the list has been cleared. The trailing-comma empty part is dropped by the
            ' Where clause.
            userIds = From part In csv.Split(",")
                      Where Not String.IsNullOrWhiteSpace(part)
                      Select Program.UM4.GetUser(UInt64.Parse(part), False, False, True, False)

            Me.lstEmployees.Items.Clear()
            ' Each user returned by the query is converted to AbsenceUser on iteration. Any
            ' failure here, or a non-numeric ID, jumps to the Catch and leaves the list partly
            ' filled.
            For Each user As EvroLor.Utils.AbsenceUser In userIds
                ' Unlike SetUserEmployeeList, this builds the name from FirstName and SurName and
                ' skips the duplicate check.
                Dim lvi As New ListViewItem(user.FirstName + " " + user.SurName)

                lvi.Tag = user

                lvi.SubItems.Add(user.OrgUnit.Name)

                Select Case user.Gender
                    Case Gender.Female
                        lvi.ImageIndex = 1
                    Case Else
                        lvi.ImageIndex = 0
                End Select

                lstEmployees.Items.Add(lvi)
            Next
        Catch ex As Exception
            MessageBox.Show("Wrong .csv file", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Colorize()
    End Sub

    ''' <summary>
    ''' Both ranges are inclusive, so days 1–10 and 10–20 overlap: 10 &lt; 10 is false and 1 &gt; 20
    ''' is false.
    ''' </summary>
    Private Function IsOverlapping(ByVal rangeStart As Date, ByVal rangeEnd As Date,
                                   ByVal testStart As Date, ByVal testEnd As Date) As Boolean

        ' All tests assume ranges INCLUSIVE start and end

        If (rangeEnd < testStart) Then Return False

        If (rangeStart > testEnd) Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Appends the users of the org unit to the current list instead of replacing it, and does not
    ''' call Colorize.
    ''' </summary>
    Private Sub AddEmployeeByOrgUnit(o As EvroLor.UserManagement.OrganisationalUnit, Optional startFilterDate As Date? = Nothing, Optional endFilterDate As Date? = Nothing)
        Dim filterUser As EvroLor.Utils.AbsenceUser


        'get all users.
        Dim users = Program.UM4.GetUserList(o, 1)

        'remove already existing user.
        For Each item As ListViewItem In lstEmployees.Items
            filterUser = TryCast(item.Tag, EvroLor.Utils.AbsenceUser)
            If Not IsNothing(filterUser) Then
                ' Drops every user whose ID is already shown, so existing rows are never added a
                ' second time.
                If users.Exists(Function(au) au.ID = filterUser.ID) Then users.RemoveAll(Function(au) au.ID = filterUser.ID)
            End If
        Next

        'check if start- or enddate overlap oth orgunit devision.
        If Not IsNothing(startFilterDate) AndAlso Not IsNothing(endFilterDate) Then
            ' Only applied when both dates are given. It keeps users whose org unit division
            ' period overlaps the filter range.
            users = users.FindAll(Function(u) (IsOverlapping(startFilterDate, endFilterDate, u.OrgUnit.DivisionStart, u.OrgUnit.DivisionEnd)))
        End If

        'check again and add to listview.
        For Each user In users
            Dim lvi As New ListViewItem(user.FirstName + " " + user.SurName)

            lvi.Tag = user

            lvi.SubItems.Add(user.OrgUnit.Name)

            Select Case user.Gender
                Case Gender.Female
                    lvi.ImageIndex = 1
                Case Else
                    lvi.ImageIndex = 0
            End Select

            'check if already in list
            Dim alreadyInList As Boolean = False
            ' The rows added in this loop are already in the list, so this catches an ID that
            ' GetUserList returns more than once.
            For Each item As ListViewItem In lstEmployees.Items
                If item.Tag.ID = user.ID Then
                    alreadyInList = True
                    Exit For
                End If
            Next

            If Not alreadyInList Then lstEmployees.Items.Add(lvi)
        Next
    End Sub

    ''' <summary>
    ''' Returns the Tag of the first checked radio button, in this fixed order. It returns Nothing
    ''' when the status filter is off or no button is checked.
    ''' </summary>
    Private Function CheckStatus() As String
        If chkStatus.Checked Then
            If rbtnApproved.Checked Then
                Return CStr(rbtnApproved.Tag)
            ElseIf rbtnCancelled.Checked Then
                Return CStr(rbtnCancelled.Tag)
            ElseIf rbtnDismissed.Checked Then
                Return CStr(rbtnDismissed.Tag)
            ElseIf rbtnPlanned.Checked Then
                Return CStr(rbtnPlanned.Tag)
            ElseIf rbtnRequested.Checked Then
                Return CStr(rbtnRequested.Tag)
            End If
        Else
            Return Nothing
        End If
        Return Nothing
    End Function

    Private Sub btnOpenEmployeeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenEmployeeList.Click
        OpenEmployeeList()
    End Sub

    Private Sub btnSaveEmployeeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveEmployeeList.Click
        SaveEmployeeList()
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        SelectEmployee()
    End Sub

    ''' <summary>
    ''' For a selected year Y, this builds the texts "Y,1,1" and "Y,12,31", which are converted
    ''' implicitly to the controls' values, covering the whole year.
    ''' </summary>
    Private Sub cboReportYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReportYear.SelectedIndexChanged
        'Set reporting date FROM
        dtiFrom.Value = cboReportYear.SelectedItem & "," & "1" & "," & "1"

        'Set reporting date UNTIL
        dtiUntil.Value = cboReportYear.SelectedItem & "," & "12" & "," & "31"
    End Sub

    Private Sub cboOrgUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrgUnits.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' The selected items are copied first because removing items while enumerating SelectedItems
    ''' would change the collection being looped over.
    ''' </summary>
    Private Sub btnDeleteUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteUser.Click

        Dim deleteUsers = New List(Of ListViewItem)

        For Each Item As ListViewItem In lstEmployees.SelectedItems
            deleteUsers.Add(Item)
        Next

        If (lstEmployees.SelectedItems.Count > 0) Then
            For Each Item In deleteUsers
                lstEmployees.Items.Remove(Item)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Plain pass-through to _selectedYear with no range check.
    ''' </summary>
    Public Property SelectedYear() As Integer
        Get
            Return _selectedYear
        End Get
        Set(ByVal value As Integer)
            _selectedYear = value
        End Set
    End Property

End Class
