' Collects the options for printing one year of a user's absence calendar and hands them to a
' FormPrintYear. The caller sets SelUser and SelectedYear before the form loads. Load then fills
' the year list for that user, restores the two colour pickers from per-user settings and sets the
' ignore-applications default from a global parameter. OK copies the year range, caption, user,
' checkbox flags and colours into a new FormPrintYear and shows it. Closing stores both colours as
' ARGB integer text, which Load parses back.
Imports EvroLor.Utils.Calculation
Imports EvroLor.UserManagement
Imports EvroLor.AbsenceManagement
Imports EvroLor.DataManagement
Imports EvroLor.Utils
Imports EvroLor.Utils.DateUtils

Public Class FormPrintYearOptions

    ''' <summary>
    ''' An ID of 0 here makes Load and btnOK_Click use the logged-in user instead.
    ''' </summary>
    Private _timeLineSelectedUser As New AbsenceUser
    ''' <summary>
    ''' 0 means no preset year, so Load selects the last entry of the list.
    ''' </summary>
    Private _selectedYear As Integer = 0

    ''' <summary>
    ''' Runs on every close, including btnClose. The colours are saved as ARGB integers in text form
    ''' so Load can read them back with Integer.TryParse and Color.FromArgb.
    ''' </summary>
    Private Sub FormPrintYearOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_PrintCalendars_FreeDaysColor", cpFreeDays.SelectedColor.ToArgb().ToString())
        UM4.SetUserSettings(UM4.LoggedUser.ID, "UM4_PrintCalendars_WorkDaysColor", cpWorkDays.SelectedColor.ToArgb().ToString())

    End Sub

    Private Sub FormPrintYearOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Uses the same user choice as btnOK_Click, so the years offered match the user who gets
        ' printed.
        For Each year As Integer In UM4.GetUsersYearsList(If(_timeLineSelectedUser.ID = 0, UM4.LoggedUser, _timeLineSelectedUser), False)
            cboYear.Items.Add(year)
        Next

        ' With a preset year, the year is written as text. btnOK_Click falls back to _selectedYear
        ' when no list item is selected.
        If (_selectedYear = 0) Then
            cboYear.SelectedIndex = cboYear.Items.Count - 1
        Else
            cboYear.SelectedText = _selectedYear.ToString()
        End If

        Dim col As Integer = 0

        ' A missing or non-numeric setting falls back to LemonChiffon. A stored "-1" becomes
        ' Color.FromArgb(-1), which is opaque white.
        If (Integer.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_PrintCalendars_FreeDaysColor"), col) = False) Then
            cpFreeDays.SelectedColor = Color.LemonChiffon
        Else
            cpFreeDays.SelectedColor = Color.FromArgb(col)
        End If

        Dim col2 As Integer = 0

        If (Integer.TryParse(UM4.GetUserSettings(UM4.LoggedUser.ID, "UM4_PrintCalendars_WorkDaysColor"), col2) = False) Then
            cpWorkDays.SelectedColor = Color.Transparent
        Else
            cpWorkDays.SelectedColor = Color.FromArgb(col2)
        End If

        ' Only the exact value "1" leaves the box unchecked. Any other value, including a missing
        ' one, checks it.
        If (UM4.GetGlobalParameter("CALCULATE_APPLICATIONS") = "1") Then
            chkIgnoreApplicationEntries.Checked = False
        Else
            chkIgnoreApplicationEntries.Checked = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim printYearForm As New FormPrintYear

        If (cboYear.SelectedItem IsNot Nothing) Then
            ' Covers the whole calendar year of the chosen item, from January 1 through December
            ' 31.
            printYearForm.StartDate = New DateTime(CInt(cboYear.SelectedItem), 1, 1)
            printYearForm.EndDate = New DateTime(CInt(cboYear.SelectedItem), 12, 31)
        Else
            ' With no list selection and no year passed in, the current year is printed.
            If _selectedYear = 0 Then _selectedYear = Date.Now.Year
            printYearForm.StartDate = New DateTime(_selectedYear, 1, 1)
            printYearForm.EndDate = New DateTime(_selectedYear, 12, 31)
        End If

        ' A blank or whitespace-only caption leaves FormPrintYear's own caption alone. A non-blank
        ' caption is passed untrimmed.
        If (Not txtCaption.Text.Trim = String.Empty) Then
            printYearForm.Caption = txtCaption.Text
        End If

        If (_timeLineSelectedUser.ID = 0) Then
            printYearForm.User = UM4.LoggedUser
        Else
            printYearForm.User = _timeLineSelectedUser
        End If

        If (chkIgnoreApplicationEntries.Checked = True) Then
            printYearForm.IgnoreApplications = True
        Else
            printYearForm.IgnoreApplications = False
        End If

        If (chkPrintSickLeave.Checked = True) Then
            printYearForm.PrintSickness = True
        Else
            printYearForm.PrintSickness = False
        End If

        If (chkPrintHolidays.Checked = True) Then
            printYearForm.PrintVacationDateAndHolidays = True
        Else
            printYearForm.PrintVacationDateAndHolidays = False
        End If

        If (chkPrintLegend.Checked = True) Then
            printYearForm.PrintLegend = True
        Else
            printYearForm.PrintLegend = False
        End If

        If (chkPrintLeaveTable.Checked = True) Then
            printYearForm.PrintLeaveTable = True
        Else
            printYearForm.PrintLeaveTable = False
        End If

        printYearForm.FreeDaysColor = cpFreeDays.SelectedColor
        printYearForm.WorkDaysColor = cpWorkDays.SelectedColor

        ' Every property must be assigned before this call. This handler does not close the
        ' options form.
        printYearForm.DialogDarstellen()

    End Sub

    ''' <summary>
    ''' Must be set before the form loads, because Load reads it to build the year list.
    ''' </summary>
    Public Property SelUser() As AbsenceUser
        Get
            Return _timeLineSelectedUser
        End Get
        Set(ByVal value As AbsenceUser)
            _timeLineSelectedUser = value
        End Set
    End Property

    Public Property SelectedYear() As Integer
        Get
            Return _selectedYear
        End Get
        Set(ByVal value As Integer)
            _selectedYear = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Close raises FormClosing, which saves the colours before Dispose runs.
        Me.Close()
        Me.Dispose()
    End Sub
End Class
