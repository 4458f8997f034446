' Shows one calendar entry's details in a read-only grid and its related user messages in a list,
' and offers actions on that entry. The Entry property must be set before the form loads: the
' setter reloads the entry by ID and fills the user's region holidays, and the Load handler then
' builds the grid and the message list from that stored entry. The delete, deputy, resend and
' recalculate buttons call into Program.UM4 and then rebuild the affected view. The owner is told
' about deletions and recalculations through the two events.
Imports EvroLor.Utils
Imports Evrolor.Zeiterfassung.Logic
Imports Evrolor.Common
Imports Evrolor.Common.Core
Imports Evrolor.Zeiterfassung.Data
Imports EvroLor.AbsenceManagement
Imports EvroLor.UserManagement
Imports EvroLor.Controls

Public Class FormEntryProperties
    ''' <summary>
    ''' The entry all views and actions work on; it is always the instance reloaded by the Entry
    ''' setter or by btnRecalculate_Click, never the caller's object.
    ''' </summary>
    Private _calEntry As CalendarEntry
    ''' <summary>
    ''' Raised only after a confirmed CANCELATION save that returned a nonzero ID, just before the
    ''' form closes.
    ''' </summary>
    Public Event EntryDeleted(ByVal calEntry As CalendarEntry)
    ''' <summary>
    ''' Raised after every recalculate click with the freshly reloaded entry, including when the
    ''' user answered No.
    ''' </summary>
    Public Event EntryRecalculated(ByVal calEntry As CalendarEntry)

    ''' <summary>
    ''' Builds both views first, then sets button states: restore and reassign are enabled if any
    ''' one of the three checks passes, and recalculate is disabled when MayEditEntry refuses the
    ''' entry.
    ''' </summary>
    Private Sub FormEntryProperties_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        '1. EntryInformations
        InitEntryInformations()

        '2. Message Log List
        InitMessageHistory()

        ' A logged user with ID 0 gets the same buttons as the two authorisations below.
        If Program.UM4.LoggedUser.ID = 0 Then
            btnRestore.Enabled = True
            btnReassign.Enabled = True
        End If
        If Program.UM4.LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_ALL") = True Then
            btnRestore.Enabled = True
            btnReassign.Enabled = True
        End If
        If Program.UM4.LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT") = True Then
            btnRestore.Enabled = True
            btnReassign.Enabled = True
        End If

        'Check ob der entry selbst editiert werden darf:
        If Not Urlaubsmanager4.Program.UM4.MayEditEntry(Me._calEntry, True) Then
            btnRecalculate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole property grid from _calEntry in fixed sections: entry, user defined
    ''' fields, employee, holidays, optional multiple approval, base data. Clearing first lets the
    ''' deputy and recalculate actions call it again without duplicate rows.
    ''' </summary>
    Private Sub InitEntryInformations()
        Dim leave As String
        Dim lastChange As String
        Dim expDate As Date

        Dim fieldList As CustomFieldList

        'Clear Data
        dgxEntryProperties.Rows.Clear()

        '1. Entry
        AddHeadingRow(Me.imgEntryInformations.Images(0), My.Resources.Resources.WORD_Entry)
        ' The leading ">" marks a property row under the preceding heading row.
        AddPropertyRow(">" & My.Resources.Resources.WORD_Name_Class, _
            _calEntry.Type.AbsName & "(" & _calEntry.Type.ClassLabel & ")")
        ' With change entries present, the first one names the creator; without them only the
        ' entry timestamp is shown.
        If _calEntry.ChangeEntries.Count = 0 Then
            leave = _calEntry.EntryTimeStamp.ToString("g")
        Else
            leave = _calEntry.EntryTimeStamp.ToString("g") & " " & _
                My.Resources.Resources.WORD_By & " " & _
                _calEntry.ChangeEntries.Item(0).ChangerUser.UserFullName
        End If
        AddPropertyRow(">" & My.Resources.Resources.WORD_CreationDate, leave)
        ' The last change entry supplies the date and the name; with no changes a dash is shown.
        If _calEntry.ChangeEntries.Count = 0 Then
            lastChange = "-"
        Else
            lastChange = _calEntry.ChangeEntries.Item(_calEntry.ChangeEntries.Count - 1).ChangeDate.ToString("g") & " " & _
                My.Resources.Resources.WORD_By & " " & _
                _calEntry.ChangeEntries.Item(_calEntry.ChangeEntries.Count - 1).ChangerUser.FirstName & " " & _
                _calEntry.ChangeEntries.Item(_calEntry.ChangeEntries.Count - 1).ChangerUser.SurName
        End If
        AddPropertyRow(">" & My.Resources.Resources.WORD_LastChanged, lastChange)
        AddPropertyRow(">" & My.Resources.Resources.WORD_Status, _calEntry.ActualStatusString)
        AddPropertyRow(">" & My.Resources.Resources.WORD_Period, _calEntry.EntryDayTime.Name)
        ' Begin and end are the only values shown in bold in this section.
        AddPropertyRow(">" & My.Resources.Resources.WORD_BeginEnd, _
                       _calEntry.EntryStart & " " & My.Resources.Resources.WORD_To & " " & _calEntry.EntryEnd, _
                         False, True)

        AddPropertyRow(">" & My.Resources.Resources.WORD_Comment, _calEntry.Comment)

        '2. User defined Fields
        AddHeadingRow(Me.imgEntryInformations.Images(0), My.Resources.Resources.WORD_UserDefinedFields)

        ' Fields are taken per entry type, and each value is looked up for this entry, so the
        ' section can be empty apart from its heading.
        fieldList = Urlaubsmanager4.Program.UM4.GetUserDefinedFields(_calEntry.Type)
        For Each ufield As CustomField In fieldList
            AddPropertyRow(">" & ufield.Name, Urlaubsmanager4.Program.UM4.GetUserDefinedFieldValue(_calEntry, ufield))
        Next

        '3. User
        AddHeadingRow(Me.imgEntryInformations.Images(1), My.Resources.Resources.WORD_Employee)
        AddPropertyRow(">" & My.Resources.Resources.WORD_Name & " (" & My.Resources.Resources.WORD_OrgUnit & ")", _calEntry.User.UserFullName & " (" & _calEntry.User.OrgUnit.Name & ")")
        AddPropertyRow(">" & My.Resources.Resources.WORD_PersonelNumber, _calEntry.User.PersonalNumber)

        ' Shows "Parent (Region)" when the region has a named parent, e.g. parent A and region B
        ' give "A (B)"; with an empty region name the no-region text is shown instead.
        Dim region As Datelist = Urlaubsmanager4.Program.UM4.GetRegionOfUser(_calEntry.User)
        Dim region_name As String
        If String.IsNullOrEmpty(region.DateListName) = False Then
            If region.Parent IsNot Nothing AndAlso String.IsNullOrWhiteSpace(region.Parent.DateListName) = False Then
                region_name = region.Parent.DateListName & " (" & region.DateListName & ")"
            Else
                region_name = region.DateListName
            End If
        Else
            region_name = My.Resources.Resources.WORD_NoRegionAssigned
        End If
        AddPropertyRow(">" & My.Resources.Resources.WORD_Region, region_name)

        '3b. expiration date
        expDate = Urlaubsmanager4.Program.UM4.GetLeaveExpiration(_calEntry.User, _calEntry.EntryStart.Year)
        Dim expDateItemText As String
        ' GetLeaveExpiration returning 1 January 2200 is shown as the no-expiration text rather
        ' than as a date.
        If expDate = New Date(2200, 1, 1) Then
            expDateItemText = My.Resources.Resources.WORD_NoExpirationDate
        Else
            expDateItemText = expDate.ToShortDateString
        End If
        AddPropertyRow(">" & My.Resources.Resources.WORD_ExpirationDate, expDateItemText)

        '4. Deputy
        Dim deputy_name As String
        ' Only a deputy with a positive ID is shown by name; this is also the check
        ' btnRestore_Click uses.
        If _calEntry.Deputy.ID > 0 Then
            deputy_name = _calEntry.Deputy.UserFullName
        Else
            deputy_name = My.Resources.Resources.WORD_NoSubstituteAssigned
        End If
        AddPropertyRow(">" & My.Resources.Resources.WORD_DeputizedBy, deputy_name)

        '5. Concerned Holidays
        AddHeadingRow(Me.imgEntryInformations.Images(2), My.Resources.Resources.WORD_ConcernedHolidays)
        Dim bFoundHoliday As Boolean = False

        ' The employee context uses the user ID for both ID and KtxId so IstSchichtbetriebAmTag
        ' can be asked per holiday date.
        Dim employeeContext As New Evrolor.Zeiterfassung.Data.Mitarbeiter
        employeeContext.ID = _calEntry.User.ID
        employeeContext.KtxId = _calEntry.User.ID
        employeeContext.KtxTyp = Evrolor.Zeiterfassung.Data.KontextTyp.Mitarbeiter
        ' Uses the holidays loaded by the Entry setter; dates for which IstSchichtbetriebAmTag
        ' returns true are skipped entirely.
        For Each cd As CalendarDate In _calEntry.User.ActualRegionHolidays
            If Evrolor.Zeiterfassung.Logic.SingletonBusinessFacade.Instance.IstSchichtbetriebAmTag(cd.DateValue, employeeContext) Then
                Continue For
            End If

            ' Each year the entry touches is checked, so an entry from 28 Dec 2023 to 2 Jan 2024
            ' tests the holiday's 2023 and 2024 values and lists a holiday whose 2024 value falls
            ' on 1 Jan. A holiday matching in several years gets one row per year.
            For iYear As Integer = _calEntry.EntryStart.Year To _calEntry.EntryEnd.Year
                If cd.GetHolidayValue(iYear) >= _calEntry.EntryStart AndAlso _
                    cd.GetHolidayValue(iYear) <= _calEntry.EntryEnd Then
                    AddPropertyRow("> " & cd.Name, String.Empty)
                    bFoundHoliday = True
                End If
            Next
        Next

        ' The placeholder row keeps the holiday heading from standing alone.
        If Not bFoundHoliday Then
            AddPropertyRow(">" & My.Resources.Resources.WORD_NoHolidays, String.Empty)
        End If

        '6. Multiple approval:
        If _calEntry.Type.MultipleApproval Then
            ' The approval section appears only when the type allows multiple approval and the
            ' user needs more than one approval.
            If _calEntry.User.EntryApprovalCount > 1 Then
                AddHeadingRow(Me.imgEntryInformations.Images(5), My.Resources.Resources.WORD_MultipleApproval)
                AddPropertyRow(">" & My.Resources.Resources.WORD_ApprovalRequired, _
                               _calEntry.User.EntryApprovalCount.ToString())

                'History:
                Dim i As Integer = 1
                ' Approvals are numbered in change order and the loop stops at the first APPROVAL,
                ' e.g. two PARTIALAPPROVAL changes then an APPROVAL give rows 1., 2. and 3.
                For Each chge As CalendarEntryChange In _calEntry.ChangeEntries
                    If chge.ChangeID = "PARTIALAPPROVAL" Then
                        AddPropertyRow(">" & i & ". " & My.Resources.Resources.WORD_Approval, _
                                       chge.ChangeDate.ToString("g") & " " & My.Resources.Resources.WORD_By & " " & chge.ChangerUser.UserFullName)
                        i = i + 1
                    ElseIf chge.ChangeID = "APPROVAL" Then
                        AddPropertyRow(">" & i & ". " & My.Resources.Resources.WORD_Approval, _
                                       chge.ChangeDate.ToString("g") & " " & My.Resources.Resources.WORD_By & " " & chge.ChangerUser.UserFullName)
                        Exit For
                    End If
                Next

                'next appr.
                If _calEntry.ActualStatus <> "APPROVAL" Then
                    Dim next_leader As EvroLor.Utils.AbsenceUser
                    next_leader = Urlaubsmanager4.Program.UM4.GetFirstAvailableLeaderForUserEntryMail(_calEntry.User, _calEntry, _
                        Program.UM4.GetGlobalParameter("DEPUTY_MUST_APPROVE") = "1")
                    ' Without an available leader the user returned by GetUserOrDefault(0, False)
                    ' is shown, so next_leader is not Nothing when UserFullName is read.
                    If next_leader Is Nothing Then
                        next_leader = Urlaubsmanager4.Program.UM4.GetUserOrDefault(0, False)
                    End If
                    AddPropertyRow(">" & My.Resources.Resources.WORD_NextApproval, _
                                   next_leader.UserFullName)
                End If
            End If
        End If

        '7. BaseData
        AddHeadingRow(Me.imgEntryInformations.Images(3), My.Resources.Resources.WORD_BaseData)
        Dim heading As String
        ' Only the listed calendar classes change the label; every other class, including those
        ' not listed, falls back to the work days label.
        If _calEntry.Type.CalClass = "SICKNESS" Then
            heading = ">" & My.Resources.Resources.WORD_WorkDays
        ElseIf _calEntry.Type.CalClass = "USER_DEFINED" Then
            heading = ">" & My.Resources.Resources.WORD_WorkDays
        ElseIf _calEntry.Type.CalClass = "FLEXI_CAPTION" Then
            heading = ">" & My.Resources.Resources.WORD_WorkDays
        ElseIf _calEntry.Type.CalClass = "VACATION_LOCK" Then
            heading = ">" & My.Resources.Resources.WORD_WorkDays
        ElseIf _calEntry.Type.CalClass = "LEAVEMOD_PRESENCE" Then
            heading = ">" & My.Resources.Resources.WORD_LeaveModificarions
        ElseIf _calEntry.Type.CalClass = "OVERTIME_MADE" Then
            heading = ">" & My.Resources.Resources.WORD_OvertimeMade
        ElseIf _calEntry.Type.CalClass = "OVERTIME_TAKEN" Then
            heading = ">" & My.Resources.Resources.WORD_OvertimeTaken
        ElseIf _calEntry.Type.CalClass = "LEAVESUB_ABSENCE" Then
            heading = ">" & My.Resources.Resources.WORD_LeaveDeductions
        ElseIf _calEntry.Type.CalClass = "ZE_MOD_ABSENCE_DAYS" Then
            heading = ">" & My.Resources.Resources.WORD_WorkDays
        Else
            heading = ">" & My.Resources.Resources.WORD_WorkDays
        End If
        ' Overtime types show their length in hours, all others in days; this row is the one with
        ' a bold property name.
        If _calEntry.Type.IsOvertime Then
            leave = _calEntry.DisplayLength & " " & My.Resources.Resources.WORD_Hours
        Else
            leave = _calEntry.DisplayLength & " " & My.Resources.Resources.WORD_DayDays
        End If
        AddPropertyRow(heading, leave, True, False)

    End Sub

    ''' <summary>
    ''' Column 1 holds the property name and column 2 the value; column 0 stays empty and shows
    ''' nothing because of the NullValue set in the constructor. The highlight flags make the
    ''' respective cell bold Arial 9.
    ''' </summary>
    Private Sub AddPropertyRow(ByVal propertyName As String, _
                           ByVal valueValue As String, _
                           Optional ByVal highlightProperty As Boolean = False, _
                           Optional ByVal highlightValue As Boolean = False)
        Dim row As New DataGridViewRow
        row.CreateCells(dgxEntryProperties)

        row.Cells(1).Value = propertyName
        row.Cells(2).Value = valueValue

        If highlightProperty Then
            row.Cells(1).Style.Font = New Font("Arial", 9, FontStyle.Bold)
        End If
        If highlightValue Then
            row.Cells(2).Style.Font = New Font("Arial", 9, FontStyle.Bold)
        End If

        Me.dgxEntryProperties.Rows.Add(row)
    End Sub
    ''' <summary>
    ''' Heading rows put the icon in column 0 and a bold Arial 10 title in column 1, leaving the
    ''' value column empty.
    ''' </summary>
    Private Sub AddHeadingRow(ByVal icon As Image, ByVal heading As String)
        Dim row As New DataGridViewRow()
        row.CreateCells(dgxEntryProperties)

        row.Cells(0).Value = icon
        row.Cells(1).Value = heading
        row.Cells(1).Style.Font = New Font("Arial", 10, FontStyle.Bold)

        Me.dgxEntryProperties.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Reloads the messages for the entry. Resending is only enabled when at least one message
    ''' exists and the entry status is APPLICATION.
    ''' </summary>
    Private Sub InitMessageHistory()
        Dim Item As ListViewItem

        lstMessageLog.Items.Clear()
        Dim EntryMessage As New UserMessageList
        EntryMessage = Urlaubsmanager4.Program.UM4.GetUserMessagesByCalEntry(_calEntry)
        If EntryMessage.Count > 0 Then
            'Check for Status:
            If Me._calEntry.ActualStatus = "APPLICATION" Then
                btnSendRequestMail.Enabled = True
            Else
                btnSendRequestMail.Enabled = False
            End If
        Else
            btnSendRequestMail.Enabled = False
        End If
        ' Each item keeps its UserMessage in Tag for the double-click view and for resending;
        ' subitems follow the list's column order of date, sender, recipient, subject and read
        ' state.
        For Each usrMsg As UserMessage In EntryMessage
            Item = New ListViewItem
            Item.Tag = usrMsg
            Item.ImageIndex = 4
            Item.SubItems.Add(usrMsg.MsgDate.ToString)
            Item.SubItems.Add(usrMsg.FromUser.UserFullName)
            Item.SubItems.Add(usrMsg.ToUser.UserFullName)
            Item.SubItems.Add(usrMsg.Subject)
            ' A read date equal to the default date value (1/1/0001) means unread: the text says
            ' so and every subitem of the row turns bold.
            If usrMsg.MsgRead = New Date(1, 1, 1) Then
                Item.SubItems.Add(My.Resources.Resources.WORD_Unread)
                For Each itSub As ListViewItem.ListViewSubItem In Item.SubItems
                    itSub.Font = New Font("Arial", 10, FontStyle.Bold)
                Next
            Else
                Item.SubItems.Add(usrMsg.MsgRead.ToString("G"))
            End If
            lstMessageLog.Items.Add(Item)
        Next
    End Sub

    ''' <summary>
    ''' Shows the full text of the first selected message, including its body, which the list does
    ''' not display.
    ''' </summary>
    Private Sub lstMessageLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMessageLog.DoubleClick
        Dim usrMsg As UserMessage
        If lstMessageLog.SelectedItems.Count > 0 Then
            usrMsg = CType(lstMessageLog.SelectedItems.Item(0).Tag, UserMessage)
            MessageBox.Show(My.Resources.Resources.WORD_FromMSG & _
                            ": " & usrMsg.FromUser.UserFullName & vbNewLine & _
                            My.Resources.Resources.WORD_ForMSG & ": " & _
                            usrMsg.ToUser.UserFullName & vbNewLine & _
                            My.Resources.Resources.WORD_Sent & _
                            ": " & usrMsg.MsgDate & vbNewLine & _
                            My.Resources.Resources.WORD_Subject & _
                            ": " & usrMsg.Subject & vbNewLine & vbNewLine & _
                            usrMsg.Body, _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Setting the property loads the entry again by the given entry's ID, so later changes apply
    ''' to the loaded copy and not to the passed object.
    ''' </summary>
    Public Property Entry() As CalendarEntry
        Get
            Return _calEntry
        End Get
        Set(ByVal value As CalendarEntry)
            _calEntry = Urlaubsmanager4.Program.UM4.GetCalendarEntryByID(value.ID)

            ' Holidays are fetched only when the user's list is empty, so an already filled list
            ' is kept and not added twice.
            If Not _calEntry.User.ActualRegionHolidays.Any() Then
                _calEntry.User.ActualRegionHolidays.AddRange(Urlaubsmanager4.Program.UM4.GetHolidayListOfUser(Me._calEntry.User))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks the entry days and picks each day's work minutes from the first source that has them:
    ''' GetWorkTimeOnDay, then the historized definition when HISTORIZE_WORKTIMES is "1", then the
    ''' user's weekday work time.
    ''' </summary>
    Private Function SetEntryDaysWennHistorischeArbeitszeiten(ByRef calEntry As EvroLor.Utils.CalendarEntry) As List(Of EvroLor.Utils.CalendarEntryDay)
        Dim retList As List(Of EvroLor.Utils.CalendarEntryDay)
        retList = calEntry.EntryDays
        Dim employee As New Mitarbeiter(calEntry.User)
        Dim iMin As Decimal = 0D
        For Each calEntryDay As EvroLor.Utils.CalendarEntryDay In retList
            'get value from exceptionday
            Dim info As WorktimeInfo = Urlaubsmanager4.Program.ZEFacade.GetWorkTimeOnDay(calEntryDay.DayDate, employee)
            If info.Worktime.HasValue = True Then
                iMin = info.Worktime.Value
            ElseIf Urlaubsmanager4.Program.UM4.GetGlobalParameter(EnumUtil.Description(UM4GlobaleEinstellung.HISTORIZE_WORKTIMES)).Equals("1") Then
                iMin = SingletonBusinessFacade.Instance.ErmittleArbeitszeitDefinitionMitGueltigkeitAmTag(employee.ID, calEntryDay.DayDate).Minuten
            Else
                iMin = calEntry.User.WorkTimeOnDay(calEntryDay.DayDate.DayOfWeek)
            End If

            ' Minutes become seconds, e.g. 7.5 minutes give 450 seconds; half-day multipliers
            ' halve the span in whole minutes.
            Dim ts As TimeSpan = New TimeSpan(0, 0, Convert.ToInt32(Math.Floor(iMin * 60D)))
            If ts.TotalHours > 0D Then
                If calEntryDay.DayMultiplier = 0.5 Then
                    ts = New TimeSpan(0, CInt(ts.TotalMinutes / 2.0), 0)
                End If
            Else
                calEntryDay.DayMultiplier = 0.0D
                ts = New TimeSpan(0, 0, 0)
            End If
        Next
        Return retList
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The report viewer reads the grid and the message list directly, so it prints what is shown
    ''' right now; the type name is passed as the report parameter.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim oFrm As New FormReportViewer
        oFrm.DGUsers = Me.dgxEntryProperties
        oFrm.LSTVMes = Me.lstMessageLog
        oFrm.Parameters = _calEntry.Type.AbsName
        oFrm.ReportResource = "Urlaubsmanager4.EntryProperties.rdlc"
        oFrm.ShowDialog()
        oFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Confirming replaces the deputy with a new AbsenceUser, saves the entry with its current
    ''' status and rebuilds the grid; without a deputy only an information box appears.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim ret As Integer
        If Me._calEntry.Deputy.ID > 0 Then
            ret = MessageBox.Show(My.Resources.Resources.WORD_DelSubstitutionQuestion & " (" & _calEntry.Deputy.UserFullName & ")", _
                                  Application.ProductName, _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question)
            If ret = Windows.Forms.DialogResult.Yes Then
                Me._calEntry.Deputy = New AbsenceUser()
                Urlaubsmanager4.Program.UM4.SetCalendarEntry(Me._calEntry, Me._calEntry.ActualStatus, False, "", False, "", Nothing, False)
                InitEntryInformations()
            End If
        Else
            ret = MessageBox.Show(My.Resources.Resources.WORD_NoSubstitutionAssigned, _
                                      Application.ProductName, _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnReassign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReassign.Click
        Dim ret As Integer
        ret = MessageBox.Show(My.Resources.Resources.WORD_ReassigneSubstitution, _
                                  Application.ProductName, _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question)
        If ret = Windows.Forms.DialogResult.Yes Then
            ' The Saved handler is attached only for the modal dialog's lifetime, so
            ' ReassignDeputy runs only for this selection.
            Dim Frm As New FormEvrolorUserSelection(Urlaubsmanager4.Program.UM4, FormEvrolorUserSelection.modes.standard)
            AddHandler Frm.Saved, AddressOf ReassignDeputy
            Frm.ShowDialog()
            RemoveHandler Frm.Saved, AddressOf ReassignDeputy
            Frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Takes the first selected user as deputy, saves with the unchanged status and rebuilds the
    ''' grid; a Nothing list leaves the entry unchanged.
    ''' </summary>
    Private Sub ReassignDeputy(ulist As List(Of AbsenceUser))
        If ulist IsNot Nothing Then
            _calEntry.Deputy = ulist(0)
            Urlaubsmanager4.Program.UM4.SetCalendarEntry(Me._calEntry, Me._calEntry.ActualStatus, False, "", False, "", Nothing, False)
            InitEntryInformations()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ret As Integer
        ret = MessageBox.Show(My.Resources.Resources.WORD_DeleteEntry, _
                                  Application.ProductName, _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question)
        If ret = Windows.Forms.DialogResult.Yes Then
            Dim bError As Boolean

            Dim ret_id As ULong = 0
            ' CheckIfCancelOrCancelApplication decides the path: CANCELATION is saved directly,
            ' otherwise a cancel application is requested after a second question.
            If Program.UM4.CheckIfCancelOrCancelApplication(_calEntry) = "CANCELATION" Then
                ret_id = Program.UM4.SetCalendarEntry(Me._calEntry, "CANCELATION", True, "", False, "", Nothing, False)
            Else
                ' An entry already in CANCELAPPLICATION, or a No answer, leaves the method without
                ' saving.
                If Entry.ActualStatus <> "CANCELAPPLICATION" AndAlso _
                    MsgBox(My.Resources.Resources.MSG_CancelApplicationQuestion, MsgBoxStyle.YesNo, _
                       Application.ProductName) = MsgBoxResult.Yes Then
                    ret_id = Program.UM4.SetCalendarEntry(Me._calEntry, "CANCELAPPLICATION", True, "", False, "", Nothing, False)
                    ' Set after requesting a cancel application so the form stays open and
                    ' EntryDeleted is not raised.
                    bError = True
                Else
                    Exit Sub
                End If

            End If
            ' Closing and notifying happen only for a CANCELATION save that returned a nonzero ID.
            If ret_id <> 0 AndAlso bError = False Then
                RaiseEvent EntryDeleted(Me._calEntry)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs a selected message. After confirmation the selected message's ID is set to 0 before it
    ''' goes to SetUserMailMessage; the object changed is the one held in the item's Tag.
    ''' </summary>
    Private Sub btnSendRequestMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendRequestMail.Click
        Dim ret As Integer
        Dim tempMsg As UserMessage
        If lstMessageLog.Items.Count > 0 AndAlso _
            lstMessageLog.SelectedItems.Count > 0 Then
            ret = MessageBox.Show(My.Resources.Resources.WORD_MessageResend, _
                                  Application.ProductName, _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question)
            If ret <> Windows.Forms.DialogResult.Yes Then Exit Sub

            tempMsg = CType(lstMessageLog.SelectedItems.Item(0).Tag, UserMessage)
            tempMsg.ID = 0

            Urlaubsmanager4.Program.UM4.SetUserMailMessage(tempMsg)
            ' Rebuilding the list shows the stored message, and the message log tab is brought to
            ' front.
            InitMessageHistory()
            tcEntryProperties.SelectedTab = tiMessageLog
        End If
    End Sub

    Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Image columns show a missing image picture for empty cells by default; Nothing keeps
        ' property rows without icon blank.
        dgxEntryProperties.Columns(0).DefaultCellStyle.NullValue = Nothing
    End Sub

    Private Sub dgEntryProperties_SelectionChanged(sender As Object, e As EventArgs) Handles dgxEntryProperties.SelectionChanged
        ' Clearing every selection keeps the grid a display with no highlighted rows.
        dgxEntryProperties.ClearSelection()
    End Sub

    Private Sub btnRecalculate_Click(sender As Object, e As EventArgs) Handles btnRecalculate.Click
        If MessageBox.Show(My.Resources.Resources.MSG_ReallyRecalculate, _
                           "Urlaubsmanager 4", MessageBoxButtons.YesNo _
                           ) = Windows.Forms.DialogResult.Yes Then
            Urlaubsmanager4.Program.UM4.RecalculateCalendarEntry(_calEntry)
        End If
        ' The reload, rebuild and event run whether or not the user confirmed, so the grid always
        ' shows the stored state.
        Me._calEntry = Urlaubsmanager4.Program.UM4.GetCalendarEntryByID(Me._calEntry.ID)
        InitEntryInformations()
        RaiseEvent EntryRecalculated(_calEntry)
    End Sub
End Class
