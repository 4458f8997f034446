' Edits, per calendar entry type, whether mail is sent for four statuses (application, approval,
' disapproval, cancelation) for one user in one organisational unit. Before showing the form, the
' caller sets OrgUnit and then either NewUser (new mode) or OldList (edit mode). Load builds the
' grid and, in edit mode, ticks boxes from the existing rules. Save turns the grid back into rules
' and raises Saved. Cancel closes without raising it.
Imports EvroLor.Utils
Imports EvroLor.UserManagement

Public Class FormExtendedNotifications
    Private _newmode As Boolean
    Private _orgUnit As OrganisationalUnit
    Private _user As User
    Private _oldList As ExtendedNotificationRuleList

    Public Event Saved(ByVal rulesList As ExtendedNotificationRuleList, ByVal newMode As Boolean)

    Property OrgUnit() As OrganisationalUnit
        Get
            Return _orgUnit
        End Get
        Set(value As OrganisationalUnit)
            _orgUnit = value
        End Set
    End Property

    Property NewUser() As User
        Get
            Return _user
        End Get
        Set(value As User)
            _user = value
            ' NewUser and OldList each set the mode, so whichever was assigned last decides it.
            _newmode = True
        End Set
    End Property

    Property OldList() As ExtendedNotificationRuleList
        Get
            Return _oldList
        End Get
        Set(value As ExtendedNotificationRuleList)
            _oldList = value
            ' The list needs at least one rule, because the user is taken from its first item.
            _user = _oldList.Item(0).User
            _newmode = False
        End Set
    End Property

    Private Sub FormExtendedNotifications_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim strTitle = (My.Resources.Resources.TEXT_ExtendedNotificationTitle)
        ' _user and _orgUnit must already be set here. Their full name and name fill the resource
        ' title's placeholders.
        Me.Text = String.Format(strTitle, _user.UserFullName, _orgUnit.Name)
        buildGrid()

        If _newmode = False Then
            For Each rule As ExtendedNotificationRule In OldList
                For Each aRow As DataGridViewRow In dgridRules.Rows
                    ' Rows are matched to rules through the CalendarEntryType stored in Tag,
                    ' compared by ID. Exit For stops at the first matching row. A rule whose type
                    ' has no row changes nothing.
                    If CType(aRow.Tag, CalendarEntryType).ID = rule.Type.ID Then
                        ' Each status maps to one checkbox column, 1 to 4. An unrecognised status
                        ' leaves the row as it is.
                        Select Case rule.Status
                            Case "APPLICATION"
                                aRow.Cells(1).Value = rule.SendMail
                            Case "APPROVAL"
                                aRow.Cells(2).Value = rule.SendMail
                            Case "DISAPPROVAL"
                                aRow.Cells(3).Value = rule.SendMail
                            Case "CANCELATION"
                                aRow.Cells(4).Value = rule.SendMail
                        End Select
                        Exit For
                    End If
                Next aRow
            Next rule
        End If

    End Sub

    Private Sub buildGrid()
        Dim calendarEntryTypeList As CalendarEntryTypeList = Program.UM4.GetCalendarEntryTypes()
        For Each ct As CalendarEntryType In calendarEntryTypeList
            Dim row As New DataGridViewRow()
            ' The type kept in Tag is what lets Load and Save map a row back to its
            ' CalendarEntryType.
            row.Tag = ct
            row.CreateCells(Me.dgridRules)
            row.Cells(0).Value = ct.AbsName

            Dim style As New DataGridViewCellStyle()
            style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' BackColor and ForeColor are stored as ARGB integers, and the name cell takes the
            ' type's colours.
            style.BackColor = Color.FromArgb(ct.BackColor)
            style.ForeColor = Color.FromArgb(ct.ForeColor)
            row.Cells(0).Style = style
            ' Every checkbox starts False, so CBool in Save reads False for any box left
            ' untouched.
            row.Cells(1).Value = False
            row.Cells(2).Value = False
            row.Cells(3).Value = False
            row.Cells(4).Value = False
            Me.dgridRules.Rows.Add(row)
        Next ct
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim retList As New ExtendedNotificationRuleList
        ' Every row yields four rules, ticked or not. For example, 5 entry types produce 20 rules.
        For Each tmp As DataGridViewRow In dgridRules.Rows
            Dim calendarEntryType As CalendarEntryType = tmp.Tag
            Dim rule As ExtendedNotificationRule

            'Application
            rule = New ExtendedNotificationRule
            rule.User = _user
            rule.Type = calendarEntryType
            rule.OrgUnit = OrgUnit
            rule.Status = "APPLICATION"
            rule.SendMail = CBool(tmp.Cells(1).Value)
            retList.Add(rule)

            'Approval
            rule = New ExtendedNotificationRule
            rule.User = _user
            rule.Type = calendarEntryType
            rule.OrgUnit = OrgUnit
            rule.Status = "APPROVAL"
            rule.SendMail = CBool(tmp.Cells(2).Value)
            retList.Add(rule)

            'Disaproval
            rule = New ExtendedNotificationRule
            rule.User = _user
            rule.Type = calendarEntryType
            rule.OrgUnit = OrgUnit
            rule.Status = "DISAPPROVAL"
            rule.SendMail = CBool(tmp.Cells(3).Value)
            retList.Add(rule)

            'Cancelation
            rule = New ExtendedNotificationRule
            rule.User = _user
            rule.Type = calendarEntryType
            rule.OrgUnit = OrgUnit
            rule.Status = "CANCELATION"
            rule.SendMail = CBool(tmp.Cells(4).Value)
            retList.Add(rule)
        Next

        ' The mode is passed along so the listener can tell a new set of rules from a replacement
        ' of OldList.
        RaiseEvent Saved(retList, _newmode)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
