' Shows and edits one user's leave figures for one year. The constructor loads that year's
' statistics from Program.UM4, adding them if missing, and reads the user's default expiry date.
' Load fills the labels and check boxes, calls FillContents and then clears firstload. Each edit
' box's Leave handler parses its text into _userVacationData and redisplays everything through
' FillContents. Save builds a new statistics object from the boxes and stores it. It then writes
' the expiry date, updates the carried leave of the following year and raises Saved.
Imports EvroLor.Utils
Imports EvroLor.AbsenceManagement
Imports DevComponents.DotNetBar

Public Class FormEmployeeinformation
    Private _user As AbsenceUser
    Private _selectedYear As Integer
    Private _entrydate As DateTime
    Private _recalculate As Boolean = False
    Private _automaticallyCalculated As Boolean = False

    ''' <summary>
    ''' Working copy of the year's statistics. Every edit is written here first, and FillContents
    ''' then reads the totals, such as LeaveEntitlement and LeaveRemaining, back from it.
    ''' </summary>
    Private _userVacationData As VacationYearStatistics
    ''' <summary>
    ''' Nothing when the default lookup returns 1 Jan 2200. The save handler writes that same date
    ''' when no expiry date is picked, so the code treats it as "no date".
    ''' </summary>
    Private _userDefaultExpiryDate As Nullable(Of Date)

    Public Event Saved()

#Region "Properties"
    ''' <summary>
    ''' The setter only redisplays once Load has finished. Before then firstload is True and Load
    ''' fills the controls itself.
    ''' </summary>
    Public Property AnnualLeave As Decimal
        Get
            Return _userVacationData.AnnualLeave
        End Get
        Set(ByVal value As Decimal)
            _userVacationData.AnnualLeave = value
            If Not firstload Then
                FillContents()
            End If
        End Set
    End Property

    Public Property CarriedLeave As Decimal
        Get
            Return _userVacationData.CarriedLeave
        End Get
        Set(ByVal value As Decimal)
            _userVacationData.CarriedLeave = value
            If Not firstload Then
                FillContents()
            End If
        End Set
    End Property
#End Region


#Region "Methods"
    ''' <summary>
    ''' Overwrites every box from _userVacationData, so any unparsed text in a box is replaced. The
    ''' format "0.##" shows at most two decimals: 10 shows "10", 12.5 shows "12.5" and 1.234 shows
    ''' "1.23".
    ''' </summary>
    Public Sub FillContents()
        txtLeavePrevYear.Text = _userVacationData.CarriedLeave.ToString("0.##")
        txtPaidPrevYear.Text = _userVacationData.LeavePaidBeforeExpiry.ToString("0.##")
        txtAnnualLeave.Text = _userVacationData.AnnualLeave.ToString("0.##")
        txtSpecialLeave.Text = _userVacationData.SpecialLeave.ToString("0.##")
        lblModificationValue.Text = _userVacationData.LeaveModifiersTotal.ToString("0.##")
        txtEntitlement.Text = _userVacationData.LeaveEntitlement.ToString("0.##")
        lblApproved.Text = _userVacationData.LeaveSubtractionsApproved.ToString("0.##")
        lblRequested.Text = _userVacationData.LeaveSubtractionsRequested.ToString("0.##")
        lblExpired.Text = _userVacationData.ExpiredLeave.ToString("0.##")
        txtPaydLeave.Text = _userVacationData.LeavePaidAfterExpiry.ToString("0.##")

        txtAvaliable.Text = _userVacationData.LeaveRemaining.ToString("0.##")

        tbVacationNotes.Text = _userVacationData.VacationNote

        ' A null ExpiryDate becomes Date's default, Date.MinValue. dtiExpirationDate_ValueChanged
        ' maps that value back to Nothing.
        dtiExpirationDate.Value = If(_userVacationData.ExpiryDate, Nothing)
    End Sub

#End Region


#Region "Eventhandlers"


    <Obsolete()> _
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Code zur Initialisierung nach dem Aufruf InitializeComponent() hinzu.
        Me.Text = "ONLY FOR WINDOWS FORMS DESIGNER"
    End Sub

    ''' <summary>
    ''' usr must not be Nothing, because _user.ID is read below.
    ''' </summary>
    Public Sub New(ByVal usr As AbsenceUser, ByVal year As Integer, ByVal isNewYear As Boolean)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Code zur Initialisierung nach dem Aufruf InitializeComponent() hinzu.
        _user = usr
        _selectedYear = year

        expnlLeaveData.TitleText &= " " & _selectedYear.ToString

        ' Limits the picker to the chosen year. For example, a year of 2024 allows 1 Jan to 31 Dec
        ' 2024.
        dtiExpirationDate.MinDate = New Date(_selectedYear, 1, 1)
        dtiExpirationDate.MaxDate = New Date(_selectedYear, 12, 31)
        dtiExpirationDate.MonthCalendar.MinDate = New Date(_selectedYear, 1, 1)
        dtiExpirationDate.MonthCalendar.MaxDate = New Date(_selectedYear, 12, 31)


        ' The statistics are calculated as of the last second of the selected year.
        _userVacationData = Program.UM4.GetVacationYearStatisticsForUserWithIDAddMissing _
            (_user.ID, _selectedYear, New Date(_selectedYear, 12, 31, 23, 59, 59))

        Dim temp As Date = Program.UM4.GetDefaultVacationExpiryDate(_user)
        _userDefaultExpiryDate = If(temp <> New Date(2200, 1, 1), temp, CType(Nothing, Date?))
    End Sub
#End Region


    ''' <summary>
    ''' Both check boxes are set while firstload is still True. Their CheckedChanged handler
    ''' therefore only enables or disables the picker and does not overwrite the loaded date.
    ''' </summary>
    Private Sub FormEmployeeinformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Me.Text = String.Format(My.Resources.TEXT_YearDataForUser, _user.UserFullName, _selectedYear)
        expnlNameSurname.TitleText = _user.UserFullName
        lblEmail.Text = _user.Email
        lblOrgUnit.Text = _user.OrgUnit.Name

        chkUseUserDefault.Checked = Not Program.UM4.IsManualVacationExpiryDate(_user, _selectedYear)
        chkCustomCarriedLeave.Checked = _userVacationData.CarriedLeaveIsModified

        FillContents()

        ' Calculated carry-over into this year. btnSave_Click uses it as CarriedLeave when
        ' chkCustomCarriedLeave is unchecked.
        txtDefaultCarriedLeave.Text = Program.UM4.GetCalculatedCarriedLeaveIntoYear(_user.ID, _selectedYear).ToString("0.##")

        Me.firstload = False

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Closes without saving, so Saved is not raised.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Speicherung der geänderten Daten
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The note is copied into the working data before FillContents runs. Otherwise
        ' FillContents would put the stored note back over the typed one.
        _userVacationData.VacationNote = tbVacationNotes.Text

        'Daten, die im Formular geändert werden können, zu den übrigen, unveränderten Daten
        'eintragen (unveränderte Daten wurden schon in den Textboxen eingetragen)
        'aktualisierten Daten dann wieder bei der Business-Klasse speichern und zurückgeben
        FillContents()

        ' For an Integer, Nothing means 0, so only a year of 0 throws here.
        If _selectedYear = Nothing Then Throw New InvalidOperationException("YEAR MUST BE SET!!!")

        ' The saved object is built fresh from the boxes. FillContents has just refilled them from
        ' decimals, so Decimal.Parse reads back the shown values. ExpiryDate comes from the user
        ' default when chkUseUserDefault is checked. Otherwise it is the picker value, or Nothing
        ' when the picker holds Date.MinValue. CarriedLeave is the typed value when the custom box
        ' is checked, and the calculated default otherwise.
        Dim vacToSave As New VacationYearStatistics With _
            {
                .User = _user, .YearNumber = _selectedYear,
                .CalculationDate = New Date(_selectedYear, 12, 31, 23, 59, 59),
                .YearStartDate = New Date(_selectedYear, 1, 1),
                .YearEndDate = New Date(_selectedYear, 12, 31, 23, 59, 59),
                .LeavePaidBeforeExpiry = Decimal.Parse(txtPaidPrevYear.Text),
                .AnnualLeave = Decimal.Parse(txtAnnualLeave.Text),
                .SpecialLeave = Decimal.Parse(txtSpecialLeave.Text),
                .LeavePaidAfterExpiry = Decimal.Parse(txtPaydLeave.Text),
                .VacationNote = tbVacationNotes.Text,
                .SpecialLeaveComment = _userVacationData.SpecialLeaveComment,
                .ExpiryDate = If(Not chkUseUserDefault.Checked, _
                                 If(dtiExpirationDate.Value <> Date.MinValue, dtiExpirationDate.Value, CType(Nothing, Date?)), _
                                 _userDefaultExpiryDate),
                .CarriedLeave = If(chkCustomCarriedLeave.Checked, _
                                   Decimal.Parse(txtLeavePrevYear.Text), _
                                   Decimal.Parse(txtDefaultCarriedLeave.Text)),
                .CarriedLeaveIsModified = chkCustomCarriedLeave.Checked
            }
        ' Carries the loaded user entries into the object being saved.
        vacToSave.UserEntries.AddRange(_userVacationData.UserEntries)

        ' If saving fails, an error message is shown and the handler returns. The form stays open,
        ' and the expiry and carry-over steps below are skipped.
        Try
            Program.UM4.SaveVacationYearStatistics(vacToSave, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            My.Resources.MSG_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try


        ' The expiry date is stored again through a separate call. With the default option, the
        ' current default date is used, which may be 1 Jan 2200. With a picked date, the month and
        ' day are placed in the selected year. With no date, 1 Jan 2200 is written.
        If _user IsNot Nothing Then
            If chkUseUserDefault.Checked Then
                Program.UM4.SetAnnualLeaveExpiration(_user, _selectedYear, Program.UM4.GetDefaultVacationExpiryDate(_user))
            Else
                ' Comparing a Date with Nothing compares it with Date.MinValue, which is the empty
                ' picker.
                If Not dtiExpirationDate.Value = Nothing Then
                    Program.UM4.SetAnnualLeaveExpiration(_user, _selectedYear, New Date(_selectedYear, dtiExpirationDate.Value.Month, dtiExpirationDate.Value.Day))
                Else
                    Program.UM4.SetAnnualLeaveExpiration(_user, _selectedYear, New Date(2200, 1, 1))
                End If

            End If
        End If
        If Not _user Is Nothing Then
            ' Recomputes the carried leave of the following year from the year just saved. For
            ' example, saving 2024 updates 2025.
            Program.UM4.UpdateCarriedLeaveForUser(_user, _selectedYear + 1)
        End If


        ' Saved is raised only after the save has succeeded.
        RaiseEvent Saved()
        Me.Close()

    End Sub


    ''' <summary>
    ''' Passed to FormUserEntries as its StartDate.
    ''' </summary>
    Public Property EntryDate As DateTime
        Get
            Return _entrydate
        End Get
        Set(ByVal value As Date)
            _entrydate = value
        End Set
    End Property

    Property Recalculate() As Boolean
        Get
            Return _recalculate
        End Get
        Set(ByVal value As Boolean)
            _recalculate = value
        End Set
    End Property

    Property AutomaticallyCalculated() As Boolean
        Get
            Return _automaticallyCalculated
        End Get
        Set(ByVal value As Boolean)
            _automaticallyCalculated = value
        End Set
    End Property

    Private Sub lblDeductions_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lblDeductions.LinkClicked
        ShowFormUserEntries("Deductions", My.Resources.WORD_LeaveDeductions)
    End Sub

    Private Sub lblRequest_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lblRequest.LinkClicked
        ShowFormUserEntries("Request", My.Resources.WORD_RequestedEntries)
    End Sub

    ''' <summary>
    ''' The sender string, "Deductions" or "Request", becomes the dialog's SelectedControl. The
    ''' dialog is shown modally and disposed once it closes.
    ''' </summary>
    Private Sub ShowFormUserEntries(ByVal sender As String, Optional ByVal text As String = "")

        Dim ufrm As New FormUserEntries
        ufrm.Text = text & " " & _selectedYear & " - " & _user.UserFullName
        ufrm.User = Me._user
        ufrm.SelectedYear = _selectedYear
        ufrm.StartDate = Me._entrydate
        ufrm.SelectedControl = sender
        ufrm.ShowDialog()
        ufrm.Dispose()
    End Sub

    ''' <summary>
    ''' Stays True until the Load handler ends. While it is True, the property setters and
    ''' chkUseUserDefault_CheckedChanged skip the steps that redisplay or overwrite values.
    ''' </summary>
    Private firstload As Boolean = True


    ''' <summary>
    ''' After load, switching to the default puts the default date into the picker, or Date.MinValue
    ''' when there is none. The picker's ValueChanged handler then stores the matching value, or
    ''' Nothing, in the working data.
    ''' </summary>
    Private Sub chkUseUserDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles chkUseUserDefault.CheckedChanged

        dtiExpirationDate.Enabled = Not chkUseUserDefault.Checked

        If Not firstload Then
            If chkUseUserDefault.Checked Then
                dtiExpirationDate.Value = If(_userDefaultExpiryDate, Nothing)
            End If
        End If

    End Sub

    Private Sub txtLeavePrevYear_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeavePrevYear.Leave
        ' Empty or invalid input is discarded, and FillContents shows the stored value again.
        Dim value As Decimal
        If Decimal.TryParse(txtLeavePrevYear.Text, value) Then _userVacationData.CarriedLeave = value
        FillContents()
    End Sub

    ''' <summary>
    ''' Same pattern as for carried leave. Input that does not parse is dropped, and FillContents
    ''' refreshes every box and total.
    ''' </summary>
    Private Sub txtPaidPrevYear_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaidPrevYear.Leave
        Dim value As Decimal
        If Decimal.TryParse(txtPaidPrevYear.Text, value) Then _userVacationData.LeavePaidBeforeExpiry = value
        FillContents()
    End Sub

    Private Sub txtAnnualLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnnualLeave.Leave
        Dim value As Decimal
        If Decimal.TryParse(txtAnnualLeave.Text, value) Then _userVacationData.AnnualLeave = value
        FillContents()
    End Sub

    Private Sub txtSpecialLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecialLeave.Leave
        Dim value As Decimal
        If Decimal.TryParse(txtSpecialLeave.Text, value) Then _userVacationData.SpecialLeave = value
        FillContents()
    End Sub

    Private Sub txtPaydLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaydLeave.Leave
        Dim value As Decimal
        If Decimal.TryParse(txtPaydLeave.Text, value) Then _userVacationData.LeavePaidAfterExpiry = value
        FillContents()
    End Sub

    ''' <summary>
    ''' Date.MinValue stands for an empty picker and is stored as Nothing.
    ''' </summary>
    Private Sub dtiExpirationDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtiExpirationDate.ValueChanged
        _userVacationData.ExpiryDate = If(dtiExpirationDate.Value <> Date.MinValue, dtiExpirationDate.Value, CType(Nothing, Date?))
        FillContents()
    End Sub
End Class
