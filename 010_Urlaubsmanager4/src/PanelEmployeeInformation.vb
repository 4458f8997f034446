' Shows one employee's details, yearly leave figures and the public part of their memo in a
' grid-based user control, and opens edit dialogs from that grid. Callers set the range with
' SetRangeForCalc and then assign SelectedUser. That setter calls RefreshInformation, which
' reloads the user, sets the three permission flags through CheckAuthorisation, and rebuilds every
' row through AddPropertyRow and AddHeadingRow, tagging each row with an action name. A
' double-click sends the selected row's tag to the matching dialog, gated by the flags. Most edits
' then update the following year's carried leave and refresh the grid. Panel expansion is restored
' on load and written back by SaveSettings.
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.BaseForms
Imports EvroLor.AbsenceManagement
Imports Evrolor.Common

Public Class PanelEmployeeInformation

#Region "WindowsFormsDesigner"

    ' Loading the riched20.dll when loading this class helps avoiding COM Class not registered errors when loading
    ' in a non-local network context. I was not able to detect the error in any patch version, so it seems to be working.
    Public Declare Unicode Function LoadLibrary Lib "kernel32.dll" (ByVal lpFileName As String) As IntPtr
#End Region

    ''' <summary>
    ''' The employee being shown. The SelectedUser setter fills it with the given user or, for
    ''' Nothing, the logged user; RefreshInformation replaces it with a freshly loaded copy when its
    ''' ID is positive.
    ''' </summary>
    Private _currentUser As AbsenceUser
    ''' <summary>
    ''' Statistics for startDate.Year, loaded only in RefreshInformation for users with a positive
    ''' ID. The Set* dialogs read it directly for their initial values, so a refresh for such a user
    ''' has to run before any of them opens.
    ''' </summary>
    Private _userVacationStats As VacationYearStatistics
    Private remainingLeaveForNextYear As Decimal = 0
    ''' <summary>
    ''' Range stored by SetRangeForCalc. Only startDate.Year picks the vacation year; both dates
    ''' bound the overtime query, and both must differ from the default Date before the SelectedUser
    ''' setter will refresh.
    ''' </summary>
    Private startDate As Date
    Private endDate As Date

    ''' <summary>
    ''' Turns on double-buffered user painting, then restores the panel states saved in settings.
    ''' CheckAuthorisation runs on each refresh and can override those states afterwards.
    ''' </summary>
    Private Sub PanelEmployeeInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        UpdateStyles()
        LoadSettings()
        ResizeMemo()
    End Sub

    Public Sub New()
        Try
            ' The returned handle is ignored; the designer controls are created right after this,
            ' in InitializeComponent.
            LoadLibrary("riched20")
        Catch ex As Exception
            ' That should NEVER happen
        End Try

        InitializeComponent()
        ' This makes sure a null value will be displayed if the info cannot be retrieved
        dgxEmployeeInformations.Columns(0).DefaultCellStyle.NullValue = Nothing

    End Sub

    ''' <summary>
    ''' Sets the range used to calculate values
    ''' </summary>
    ''' <param name="sDate"></param>
    ''' <param name="eDate"></param>
    ''' <remarks></remarks>
    Public Sub SetRangeForCalc(ByVal sDate As Date, ByVal eDate As Date)
        ' Only stores the range and does not refresh. The new range takes effect on the next
        ' RefreshInformation or the next SelectedUser change.
        startDate = sDate
        endDate = eDate
    End Sub

    ''' <summary>
    ''' Setzt das Memo für den aktuellen Benutzer
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadMemo()
        ' Text and height are reset before parsing, so a missing memo or a swallowed exception
        ' leaves the memo empty.
        txtMemo.Text = String.Empty
        txtMemo.Height = 40
        If _currentUser IsNot Nothing Then
            Try
                Dim memo As String = _currentUser.Memo
                ' Uses the memo already on the user object, and fetches it from the store only
                ' when that is null or empty.
                If String.IsNullOrEmpty(memo) Then memo = UM4.GetUserMemo(_currentUser)

                ' Each piece after a "<PUBLIC>" marker starts with public text; text before the
                ' first marker becomes its own piece, and empty pieces are dropped.
                Dim splitResult = memo.Split(New String() {"<PUBLIC>", Nothing}, StringSplitOptions.RemoveEmptyEntries)
                ' Keeps only the text before "</PUBLIC>". A piece without it gets IndexOf -1,
                ' clamped to 0, and becomes "". Example: "a<PUBLIC>Hi</PUBLIC>b" splits into "a"
                ' and "Hi</PUBLIC>b", which become "" and "Hi"; the join then gives a newline
                ' followed by "Hi".
                Dim publicPart As List(Of String) = (From str As String In splitResult Select str.Substring(0, Math.Max(str.IndexOf("</PUBLIC>"), 0))).ToList()

                If publicPart.Count > 0 Then
                    Dim strIndex As Integer
                    Dim nextIndex As Integer
                    ' Scans each public piece one character at a time and rewrites the recognised
                    ' tags in place, so the piece's length can change during the loop.
                    For i As Integer = 0 To publicPart.Count - 1
                        strIndex = 0
                        While (strIndex < publicPart(i).Length)
                            If publicPart(i)(strIndex) = "<" Then
                                ' Searches from the "<" for its ">". A "<" with no ">" after it is
                                ' left as plain text.
                                nextIndex = publicPart(i).IndexOf(">", strIndex)

                                If nextIndex <> -1 Then
                                    Dim markup As String
                                    ' Takes the tag name between the brackets, of length nextIndex
                                    ' - strIndex - 1. For "<br>" at index 0, nextIndex is 3 and
                                    ' the name is the two characters "br". Upper-casing it makes
                                    ' the matches below ignore case.
                                    markup = publicPart(i).Substring(strIndex + 1, nextIndex - strIndex + 1 - 2)
                                    markup = markup.ToUpperInvariant

                                    If (markup = "BR") Then
                                        'just replace the bracket with a line break
                                        publicPart(i) = publicPart(i).Substring(0, strIndex) & vbNewLine & publicPart(i).Substring(nextIndex + 1)
                                        ' The index is not advanced, so the inserted line break is
                                        ' examined next; it is not "<", so the scan moves past it
                                        ' on the next pass.
                                        Continue While
                                    Else
                                        ' Looks for the matching closing tag after the opening
                                        ' tag, ignoring case.
                                        Dim closingTagIndex As Integer = publicPart(i).IndexOf("</" & markup & ">", nextIndex, StringComparison.InvariantCultureIgnoreCase)
                                        If closingTagIndex = -1 Then
                                            ' An unclosed tag cuts the piece off at the tag and
                                            ' stops scanning that piece.
                                            publicPart(i) = publicPart(i).Substring(0, strIndex)
                                            Exit While
                                        End If

                                        ' Any other closed tag besides URL stays in the text
                                        ' unchanged and the scan simply moves on.
                                        If markup = "URL" Then
                                            ' Takes the text between the tags, of length
                                            ' closingTagIndex - nextIndex - 1. For
                                            ' "<URL>ab</URL>", nextIndex is 4 and the closing tag
                                            ' starts at 7, which gives "ab".
                                            Dim aTarget As String = publicPart(i).Substring(nextIndex + 1, closingTagIndex - 1 - (nextIndex + 1) + 1)
                                            Dim aText As String = "<a href=""" & aTarget & """>" & aTarget & "</a>"
                                            publicPart(i) = publicPart(i).Substring(0, strIndex) & aText & publicPart(i).Substring(closingTagIndex + ("</" & markup & ">").Length)
                                            ' Jumps to the last character of the inserted anchor,
                                            ' so the anchor's own "<a" and "</a>" are not parsed
                                            ' as tags again.
                                            strIndex += aText.Length - 1
                                            Continue While
                                        End If
                                    End If
                                End If

                            End If
                            strIndex += 1
                        End While
                    Next

                End If

                ' Public pieces are joined with line breaks, so each piece starts on a new line.
                Dim result As String = String.Join(vbNewLine, publicPart)

                ' The memo control renders markup, so line breaks become "<br/>" and the anchors
                ' built above become clickable links.
                txtMemo.Text = result.Replace(vbNewLine, "<br/>")
                ' The memo panel is expanded and shown only when some visible text remains.
                Dim showMemo As Boolean = Not String.IsNullOrWhiteSpace(txtMemo.Text)
                expnlMemo.Expanded = showMemo
                expnlMemo.Visible = showMemo
                txtMemo.Visible = showMemo

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds a heading row with an optional background color to the info grid, containing the property and value
    ''' strings given
    ''' </summary>
    ''' <param name="propertyName"></param>
    ''' <param name="valueValue">the value of the property to be written to the Value column</param>
    ''' <remarks></remarks>
    Private Sub AddHeadingRow(propertyName As String, valueValue As String, Optional highlightProperty As Boolean = False, Optional highlightValue As Boolean = False, Optional c As Color? = Nothing)
        ' The icon cell is left empty; the constructor's NullValue setting keeps that cell blank.
        Dim editRow As DataGridViewRow = New DataGridViewRow
        editRow.CreateCells(dgxEmployeeInformations)
        editRow.Cells(1).Value = propertyName
        editRow.Cells(2).Value = valueValue
        If highlightProperty Then editRow.Cells(1).Style.Font = New Font("Arial", 9, FontStyle.Bold)
        If highlightValue Then editRow.Cells(2).Style.Font = New Font("Arial", 9, FontStyle.Bold)
        ' The row background changes only when a colour is passed; otherwise the grid default
        ' applies.
        If c.HasValue Then editRow.DefaultCellStyle.BackColor = c.Value
        dgxEmployeeInformations.Rows.Add(editRow)
    End Sub

    ''' <summary>
    ''' The row's Tag carries the action name that the double-click handler dispatches on. An empty
    ''' action matches no case there, so the row does nothing.
    ''' </summary>
    Private Sub AddPropertyRow(ByVal icon As Image, ByVal heading As String, ByVal value As String, Optional action As String = "", Optional rowType As PropertyStyle = PropertyStyle.NORMAL)
        Dim editRow As DataGridViewRow = New DataGridViewRow()
        editRow.Tag = action
        editRow.CreateCells(dgxEmployeeInformations)
        editRow.Cells(0).Style.Padding = New Padding(8, 0, 0, 0)
        editRow.Cells(0).Value = icon
        editRow.Cells(1).Value = heading
        ' The style changes only the heading cell; NORMAL keeps the grid's default font.
        ' NOTACTIONABLE keeps the underline but not the blue colour.
        Select Case rowType
            Case PropertyStyle.HIGHLIT
                editRow.Cells(1).Style.Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
            Case PropertyStyle.ACTIONABLE
                editRow.Cells(1).Style.Font = New Font(dgxEmployeeInformations.DefaultCellStyle.Font.FontFamily, dgxEmployeeInformations.DefaultCellStyle.Font.Size, FontStyle.Underline)
                editRow.Cells(1).Style.ForeColor = Color.Blue
            Case PropertyStyle.NOTACTIONABLE
                editRow.Cells(1).Style.Font = New Font(dgxEmployeeInformations.DefaultCellStyle.Font.FontFamily, dgxEmployeeInformations.DefaultCellStyle.Font.Size, FontStyle.Underline)
            Case PropertyStyle.HIGHLIT_ACTIONABLE
                editRow.Cells(1).Style.Font = New Font("Arial", 9, FontStyle.Bold Or FontStyle.Underline)
                editRow.Cells(1).Style.ForeColor = Color.Blue
        End Select
        editRow.Cells(2).Value = value
        dgxEmployeeInformations.Rows.Add(editRow)
    End Sub

    ''' <summary>
    ''' Updates the left column of the UserControl containing the statistics and information for the employee
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshInformation()
        ' Rows are rebuilt from scratch on every refresh; layout is suspended until the grid
        ' height has been recalculated.
        dgxEmployeeInformations.SuspendLayout()
        dgxEmployeeInformations.Rows.Clear()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID > 0 Then
                ' Reloads the full user from the store, so the edits made by the dialogs show up;
                ' users whose ID is not positive keep the object that was passed in.
                _currentUser = UM4.GetUser(_currentUser.ID, True, True, True, False)
            End If
            ' Must run before the two styles below, because it sets the flags they read.
            CheckAuthorisation()
            Dim yearLeaveAuthStyle As PropertyStyle = If(MayEditYearDataValues, PropertyStyle.ACTIONABLE, PropertyStyle.NOTACTIONABLE)
            Dim yearDataViewStyle As PropertyStyle = If(MaySeeInformation, PropertyStyle.ACTIONABLE, PropertyStyle.NOTACTIONABLE)

            ' Overtime entries within the range; their total is used only when the overtime module
            ' parameter is "1".
            Dim uote As CalendarEntryList = UM4.GetOvertimeEntriesOfUser(_currentUser, startDate, endDate, True, True, True)

            ' The image index depends on gender and active state: female 5 when active and 6 when
            ' not; every other case 3 when active and 4 when not.
            Dim vacationImageIndex As Integer = 3
            Select Case _currentUser.Gender
                Case EvroLor.UserManagement.Gender.Female
                    If _currentUser.IsActive Then
                        vacationImageIndex = 5
                    Else
                        vacationImageIndex = 6
                    End If
                Case Else
                    If _currentUser.IsActive Then
                        vacationImageIndex = 3
                    Else
                        vacationImageIndex = 4
                    End If
            End Select


            ' The name row is bold, underlined and blue, and its tag is EditUser; MayEditUser
            ' still decides whether the double-click acts.
            AddPropertyRow(imgEmployeeInformation.Images(vacationImageIndex), _currentUser.UserFullName, "", "EditUser", PropertyStyle.HIGHLIT_ACTIONABLE)
            ' The email row is added only for a non-empty address; its tag opens a new mail.
            If (_currentUser.Email <> String.Empty) Then
                AddPropertyRow(imgEmployeeInformation.Images(8), _currentUser.Email, "", "LinkClicked", PropertyStyle.ACTIONABLE)
            End If
            AddPropertyRow(imgEmployeeInformation.Images(7), _currentUser.OrgUnit.Name, "", "", PropertyStyle.NORMAL)
            Dim dateList = _currentUser.DefaultHolidayDateList
            Dim daceName As String
            ' Builds the region label. With parent "A" and list "B" the label is "A (B)"; without
            ' a named parent it is just "B".
            If Not String.IsNullOrEmpty(dateList.DateListName) Then
                If dateList.Parent IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(dateList.Parent.DateListName) Then
                    daceName = dateList.Parent.DateListName & " (" & dateList.DateListName & ")"
                Else
                    daceName = dateList.DateListName
                End If
            Else
                daceName = My.Resources.WORD_NoRegionAssigned
            End If
            ' The region row is added only when the list name has a non-blank character.
            If _currentUser.DefaultHolidayDateList.DateListName.Trim <> String.Empty Then
                AddPropertyRow(imgEmployeeInformation.Images(9), daceName, "", "", PropertyStyle.NORMAL)
            End If


            ' Leave statistics and the rows that follow appear only for users with a positive ID.
            If _currentUser.ID > 0 Then

                'Ab hier wirds interessant, Daten eintragen:

                'Ist das korrekt? Muss das hier passieren?
                _userVacationStats = (UM4.GetVacationYearStatisticsForUserWithIDAddMissing(_currentUser.ID, startDate.Year, Date.Today))

                ' Formats a day count with at most two decimals: 12.5 gives "12.5" and 10 gives
                ' "10", followed by the localized word for days.
                Dim d = Function(dec As Decimal) dec.ToString("0.##") & " " & My.Resources.WORD_Days
                AddHeadingRow(My.Resources.WORD_LeaveData, "", True, False, Color.FromArgb(255, 255, 192))
                ' From here on, each figure shows 0 when no statistics were returned. The editable
                ' rows use yearLeaveAuthStyle and the view rows use yearDataViewStyle.
                AddPropertyRow(imgEmployeeInformation.Images(1), My.Resources.WORD_LeavePrevYear, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.CarriedLeave)), "SetRemainingLeaveOfPrevYear", yearLeaveAuthStyle)
                AddPropertyRow(imgEmployeeInformation.Images(0), My.Resources.WORD_PaymentsBeforeExpiry, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeavePaidBeforeExpiry)), "SetPaidLeaveBeforeExpiry", yearLeaveAuthStyle)
                AddPropertyRow(imgEmployeeInformation.Images(1), My.Resources.WORD_AnnualLeave, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.AnnualLeave)), "SetYearLeave", yearLeaveAuthStyle)
                AddPropertyRow(imgEmployeeInformation.Images(1), My.Resources.WORD_SpecialeLeave, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.SpecialLeave)), "SetSpecialLeave", yearLeaveAuthStyle)
                AddPropertyRow(imgEmployeeInformation.Images(1), My.Resources.WORD_LeaveModificarions, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeaveModifiersTotal)))
                ' The entitlement heading also carries its value, in bold, in the value column.
                AddHeadingRow(My.Resources.WORD_Entitlement, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeaveEntitlement)), True, True, Color.FromArgb(255, 255, 192))
                AddPropertyRow(imgEmployeeInformation.Images(0), My.Resources.WORD_LeaveDeductions, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeaveSubtractionsApproved)), "ShowLeaveDeductions", yearDataViewStyle)
                AddPropertyRow(imgEmployeeInformation.Images(0), My.Resources.REPORT_Requested, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeaveSubtractionsRequested)), "ShowRequests", yearDataViewStyle)

                ' This date in year 2200 stands in when no statistics exist. It makes the expiry
                ' check below false and shows "-" as the expiry date.
                Dim defaultExpDate As Date? = New Date(2200, 1, 1)

                ' On or after the expiry date the expired amount is final; before it, an estimate
                ' row with another icon is shown. Missing statistics give 2200, and a null
                ' ExpiryDate gives a null comparison that counts as false, so the first branch
                ' runs only when statistics exist.
                If Date.Today >= If(_userVacationStats Is Nothing, defaultExpDate, _userVacationStats.ExpiryDate) Then
                    AddPropertyRow(imgEmployeeInformation.Images(0), My.Resources.WORD_Expired, d(_userVacationStats.ExpiredLeave))
                Else
                    AddPropertyRow(imgEmployeeInformation.Images(10), My.Resources.WORD_Expired_Estimate, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.ExpiredLeave)))
                End If

                AddPropertyRow(imgEmployeeInformation.Images(0), My.Resources.WORD_PaymentsAfterExpiry, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeavePaidAfterExpiry)), "SetPaidLeaveAfterExpiry", yearLeaveAuthStyle)
                AddHeadingRow(My.Resources.WORD_RemainingLeave, d(If(_userVacationStats Is Nothing, 0, _userVacationStats.LeaveRemaining)), True, True, Color.FromArgb(255, 255, 192))
                ' The expiry row shows "-" when there is no date or when the year is 2200, and the
                ' short date otherwise.
                If (CType(If(_userVacationStats Is Nothing, defaultExpDate, _userVacationStats.ExpiryDate), Date?)) IsNot Nothing Then
                    If (If(_userVacationStats Is Nothing, defaultExpDate, _userVacationStats.ExpiryDate).Value.Year = 2200) Then
                        AddPropertyRow(imgEmployeeInformation.Images(2), My.Resources.WORD_ExpirationDatePrevYear, "-", "SetExpDate", yearLeaveAuthStyle)
                    Else
                        AddPropertyRow(imgEmployeeInformation.Images(2), My.Resources.WORD_ExpirationDatePrevYear, If(_userVacationStats Is Nothing, defaultExpDate, _userVacationStats.ExpiryDate).Value.ToShortDateString, "SetExpDate", yearLeaveAuthStyle)
                    End If
                Else
                    AddPropertyRow(imgEmployeeInformation.Images(2), My.Resources.WORD_ExpirationDatePrevYear, "-", "SetExpDate", yearLeaveAuthStyle)
                End If
                ' With the overtime module on, hours are the previous year's overtime plus the
                ' range's total, rounded to two decimals away from zero; 3.125 + 1 shows as 4.13.
                If UM4.GetGlobalParameter("OVERTIME_MODULE") = "1" Then
                    AddPropertyRow(imgEmployeeInformation.Images(11), My.Resources.WORD_OverTime, (Math.Round(UM4.GetOverTimeLeaveOfPrevYearInHours(_currentUser, startDate.Year) + uote.TotalOvertimeInHours, 2, MidpointRounding.AwayFromZero).ToString("0.##")) & " " & My.Resources.WORD_Hours, "ShowOvertime", yearDataViewStyle)

                ElseIf ZEIsActive Then

                    ' An empty dictionary that the account-stats call needs; it is not read here
                    ' afterwards.
                    Dim dic As New Dictionary(Of Date, TimeSpan)
                    Dim usas = ZEFacade.GetCurrentUserAccountStats(Evrolor.Zeiterfassung.Database.AbsenceManagementConversions.ToZeiterfassungUser(_currentUser), dic)

                    ' When no account statistics come back, the row shows "0:00" hours instead of
                    ' being left out.
                    If usas IsNot Nothing Then
                        AddPropertyRow(imgEmployeeInformation.Images(11), My.Resources.WORD_ZE_AccumulatedOvertime, TimeSpanUtil.ToSignedHourMinuteString(usas.AccumulatedWorkTimeBalance) & " " & My.Resources.WORD_Hours, String.Empty, PropertyStyle.NORMAL)
                    Else
                        AddPropertyRow(imgEmployeeInformation.Images(11), My.Resources.WORD_ZE_AccumulatedOvertime, "0:00 " & My.Resources.WORD_Hours, String.Empty, PropertyStyle.NORMAL)
                    End If

                End If
                ' The note row shows the note text itself, not a day count.
                AddPropertyRow(imgEmployeeInformation.Images(10), My.Resources.WORD_VacationNotes, If(_userVacationStats Is Nothing, "", _userVacationStats.VacationNote), "SetVacationNote", yearLeaveAuthStyle)
            End If


            ' The memo is loaded only when a user is set and after the grid rows, so it uses the
            ' reloaded user.
            LoadMemo()
        End If

        ' Sizes the grid to the total height of its visible rows plus 2, so every row shows
        ' without scrolling. With no user this leaves a height of 2.
        dgxEmployeeInformations.Height = dgxEmployeeInformations.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 2

        dgxEmployeeInformations.ResumeLayout()
    End Sub

    Private Sub LoadSettings()
        Dim name As String = My.Settings.UM4_EmployeeInfoName

        ' Restores the leave panel's expanded state; SaveSettings writes the same setting back.
        If My.Settings.UM4_EmployeeInfoLeave = True Then
            Me.expnlLeaveData.Expanded = True
        Else
            Me.expnlLeaveData.Expanded = False
        End If
        ' The setting with Overtime in its name holds the memo panel's expanded state, both here
        ' and in SaveSettings.
        If My.Settings.UM4_EmployeeInfoOvertime = True Then
            Me.expnlMemo.Expanded = True
        Else
            Me.expnlMemo.Expanded = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the current expanded states into the in-memory settings. Nothing here calls Save, and
    ''' the stored state includes any override made by CheckAuthorisation.
    ''' </summary>
    Public Sub SaveSettings()
        If expnlLeaveData.Expanded Then
            My.Settings.UM4_EmployeeInfoLeave = True
        Else
            My.Settings.UM4_EmployeeInfoLeave = False
        End If
        If expnlMemo.Expanded Then
            My.Settings.UM4_EmployeeInfoOvertime = True
        Else
            My.Settings.UM4_EmployeeInfoOvertime = False
        End If
    End Sub

    Private Sub CheckAuthorisation()
        Dim userOrgUnit As AbsenceOrganisationalUnit = Nothing
        Dim userInLeaderTree As Boolean
        Try
            ' Looks the employee's unit up within the trees the logged user is authorised for. Any
            ' exception leaves it Nothing, which counts as outside those trees.
            userOrgUnit = CType(UM4.AuthOrgUnits.GetOrganisationalUnitByIDInTrees(_currentUser.OrgUnit.ID), AbsenceOrganisationalUnit)
        Catch ex As Exception
        End Try
        userInLeaderTree = userOrgUnit IsNot Nothing

        'Ohne Admin Rechte für Benutzerverwaltung, der TA oder der eigene VG (mit CustomParameter) darf man Benutzerwerte nicht ändern
        If UM4.LoggedUser.ID = 0 OrElse UM4.LoggedUser.HasAuthorisation("UM_ADM_USERS") OrElse
            (UM4.LoggedUser.OrgUnitLevel = 2 AndAlso _currentUser.ID = UM4.LoggedUser.ID AndAlso UM4.GetGlobalParameter("LEADER_MAY_EDIT_OWN_PROPS") = "1") OrElse
            (userInLeaderTree AndAlso _currentUser.ID <> UM4.LoggedUser.ID AndAlso
             ((userOrgUnit.OrgUnitLevelOfLoggedUser = 2 AndAlso
               UM4.GetGlobalParameter("LEADER_MAY_EDIT_EMP_PROPS") = "1") OrElse
              (userOrgUnit.OrgUnitLevelOfLoggedUser = 1 AndAlso
                UM4.GetGlobalParameter("TA_CAN_EDIT_EMPS") = "1")
                )
            ) _
        Then
            ' Full rights apply when any of these is true: the logged user has ID 0; the logged
            ' user holds UM_ADM_USERS; a level 2 logged user is viewing their own record and
            ' LEADER_MAY_EDIT_OWN_PROPS is "1"; or another user in the tree is shown, at level 2
            ' with LEADER_MAY_EDIT_EMP_PROPS "1" or at level 1 with TA_CAN_EDIT_EMPS "1".
            Me.expnlLeaveData.Expanded = True
            Me.expnlLeaveData.Enabled = True

            MayEditYearDataValues = True
            MaySeeInformation = True
            MayEditUser = True
            'Er kann immer alles einsehen, egal ob er zugewiesen ist
        ElseIf UM4.LoggedUser.ID = _currentUser.ID OrElse
            (userInLeaderTree AndAlso (userOrgUnit.OrgUnitLevelOfLoggedUser = 1 OrElse userOrgUnit.OrgUnitLevelOfLoggedUser = 2)) Then

            ' View-only rights apply to a user's own record, and to any user in the tree when the
            ' logged user's level there is 1 or 2. This tier also expands and enables the memo
            ' panel.
            Me.expnlLeaveData.Expanded = True
            Me.expnlLeaveData.Enabled = True
            Me.expnlMemo.Expanded = True
            Me.expnlMemo.Enabled = True

            MayEditYearDataValues = False
            MaySeeInformation = True
            MayEditUser = False
        Else
            ' With no rights the leave panel is collapsed and disabled, and every action is
            ' blocked by the flags; the memo panel is left as it was.
            Me.expnlLeaveData.Expanded = False
            Me.expnlLeaveData.Enabled = False

            MayEditYearDataValues = False
            MaySeeInformation = False
            MayEditUser = False
        End If
    End Sub

    Private Sub LinkClicked()
        ' Opens a new mail to the employee with a fixed subject and an empty body.
        MailFunctions.OpenEmail(_currentUser.Email, "Urlaubsmanager 4", "")
    End Sub

    ''' <summary>
    ''' Assigning this property is what normally triggers a refresh; reading it returns the user
    ''' currently shown.
    ''' </summary>
    Public Property SelectedUser() As AbsenceUser
        Get
            Return _currentUser
        End Get
        Set(value As AbsenceUser)
            ' The previous user is kept so the setter can tell whether the shown employee actually
            ' changed.
            Dim cachedUser As AbsenceUser = _currentUser
            If value IsNot Nothing Then
                _currentUser = value
            Else
                _currentUser = UM4.LoggedUser
            End If

            ' Both dates still equal the default Date until SetRangeForCalc has run, so assigning
            ' a user before that stores it without a refresh.
            If startDate <> Nothing AndAlso endDate <> Nothing Then
                ' Refreshes only when there was no previous user or the ID changed. Assigning a
                ' user with the same ID does not refresh; call RefreshInformation directly for
                ' that.
                If cachedUser Is Nothing OrElse _currentUser IsNot Nothing AndAlso cachedUser.ID <> _currentUser.ID Then
                    RefreshInformation()
                End If
            End If
        End Set

    End Property

    ''' <summary>
    ''' Shows a value dialog at the mouse position in half-day steps and saves only when the value
    ''' changed. It then updates carried leave for startDate.Year + 1 and refreshes.
    ''' </summary>
    Private Sub SetYearLeave()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID <> 0 Then
                Dim c As New FormLeaveCharge
                c.Label = My.Resources.WORD_AnnualLeave
                c.StepVal = 0.5D
                c.Val = _userVacationStats.AnnualLeave
                c.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                c.ShowDialog()
                If c.Saved Then
                    If c.Val <> _userVacationStats.AnnualLeave Then
                        UM4.SetAnnualLeave(_currentUser, startDate.Year, c.Val, False)
                        UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year + 1)
                        ' Processes pending window messages, so the area under the closed dialog
                        ' repaints before the grid is rebuilt.
                        Application.DoEvents()
                        RefreshInformation()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SetPaidLeaveAfterExpiry()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID <> 0 Then
                Dim c As New FormLeaveCharge
                c.Label = My.Resources.WORD_PaymentsAfterExpiry
                c.StepVal = 0.5D
                c.Val = _userVacationStats.LeavePaidAfterExpiry
                c.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                c.ShowDialog()
                If c.Saved Then
                    If c.Val <> _userVacationStats.LeavePaidAfterExpiry Then
                        ' Carried leave is updated and the grid refreshed only when the store
                        ' reports that the save succeeded.
                        If UM4.SetAnnualPaidLeaveAfterExpiry(_currentUser, startDate.Year, c.Val) Then
                            UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year + 1)
                            Application.DoEvents()
                            RefreshInformation()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SetPaidLeaveBeforeExpiry()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID <> 0 Then
                Dim c As New FormLeaveCharge
                c.Label = My.Resources.WORD_PaymentsBeforeExpiry
                c.StepVal = 0.5D
                c.Val = _userVacationStats.LeavePaidBeforeExpiry
                c.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                c.ShowDialog()
                If c.Saved Then
                    If c.Val <> _userVacationStats.LeavePaidBeforeExpiry Then
                        ' Follows the same pattern as SetPaidLeaveAfterExpiry: save, then on
                        ' success update the next year's carried leave and refresh.
                        If UM4.SetAnnualPaidLeaveBeforeExpiry(_currentUser, startDate.Year, c.Val) Then
                            UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year + 1)
                            Application.DoEvents()
                            RefreshInformation()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SetSpecialLeave()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID <> 0 Then
                Dim c As New FormSpecialVacation
                c.Label = My.Resources.WORD_SpecialeLeave
                c.StepVal = 0.5D
                c.Val = _userVacationStats.SpecialLeave
                c.Comment = _userVacationStats.SpecialLeaveComment
                c.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                c.ShowDialog()
                If c.Saved Then
                    ' A change to the comment alone also counts as a change worth saving.
                    If c.Val <> _userVacationStats.SpecialLeave OrElse c.Comment <> _userVacationStats.SpecialLeaveComment Then

                        If UM4.SetAnnualSpecialLeave(_currentUser, startDate.Year, c.Val, c.Comment) Then
                            UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year + 1)
                            Application.DoEvents()
                            RefreshInformation()
                        Else
                            ' When the first save fails, the vacation year for startDate.Year is
                            ' created and the save is tried once more. An exception while creating
                            ' it closes the dialog and shows its message instead.
                            Try
                                UM4.EnsureVacationYearsForUser(_currentUser, startDate.Year, startDate.Year)
                            Catch ex As Exception
                                Application.DoEvents()
                                c.Close()
                                MessageBox.Show(ex.Message, My.Resources.MSG_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub

                            End Try
                            If UM4.SetAnnualSpecialLeave(_currentUser, startDate.Year, c.Val, c.Comment) Then
                                UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year + 1)
                                Application.DoEvents()
                                RefreshInformation()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses the special-leave dialog for text only, with its number controls hidden. The note is
    ''' read fresh from the store and saved whenever the dialog reports Saved, even if unchanged;
    ''' carried leave is not recalculated.
    ''' </summary>
    Private Sub SetVacationNote()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID <> 0 Then
                Dim c As New FormSpecialVacation
                c.Label = My.Resources.WORD_VacationNotes & " " & startDate.Year.ToString
                c.Comment = UM4.GetVLVacationNote(_currentUser, startDate.Year)
                c.numChargeValue.Visible = False
                c.lblCurrentCharge.Visible = False
                c.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                c.ShowDialog()
                If c.Saved Then
                    UM4.SetVacationNote(_currentUser, startDate.Year, c.Comment)
                    RefreshInformation()
                End If
            End If
        End If
    End Sub

    Private Sub SetRemainingLeaveOfPrevYear()
        If _currentUser IsNot Nothing Then
            If _currentUser.ID <> 0 Then
                Dim c As New FormLeaveChargeWithCheckbox
                c.Label = My.Resources.WORD_LeavePrevYear
                c.StepVal = 0.5D
                c.Val = _userVacationStats.CarriedLeave
                ' Sets the minimum to the negative of the maximum, so a negative carried balance
                ' can be entered.
                c.numChargeValue.Minimum = -1 * c.numChargeValue.Maximum
                ' The checkbox starts checked when the carried leave has not been modified by
                ' hand.
                c.Def = Not _userVacationStats.CarriedLeaveIsModified
                c.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                c.ShowDialog()
                If c.Saved Then
                    If c.Def Then
                        ' Checked: passes the constant 65536 with False as the last argument and
                        ' updates carried leave for startDate.Year itself. The manual branch below
                        ' passes True and updates startDate.Year + 1, which mirrors how Def was
                        ' derived from CarriedLeaveIsModified.
                        UM4.SetCarriedLeaveFromPrevYear(_currentUser.ID, startDate.Year, 65536D, False)
                        UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year)
                        Application.DoEvents()
                        RefreshInformation()
                    Else
                        UM4.SetCarriedLeaveFromPrevYear(_currentUser.ID, startDate.Year, c.Val, True)
                        UM4.UpdateCarriedLeaveForUser(_currentUser, startDate.Year + 1)
                        Application.DoEvents()
                        RefreshInformation()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SetExpDate()
        ' The expiry dialog receives the user and range start and does its own saving; this panel
        ' only refreshes when it reports Saved.
        Dim f As New FormSetExpirationDate()
        f.User = _currentUser
        f.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
        f.StartDate = startDate
        f.ShowDialog()
        If f.Saved Then
            RefreshInformation()
        End If
    End Sub

    Private Sub ShowLeaveDeductions()
        ShowFormUserEntries("Deductions", My.Resources.WORD_LeaveDeductions)
    End Sub

    Private Sub ShowRequests()
        ShowFormUserEntries("Request", My.Resources.WORD_RequestedEntries)
    End Sub

    ''' <summary>
    ''' The sender string selects which view the entries dialog opens with; the title combines the
    ''' label, year and employee name.
    ''' </summary>
    Private Sub ShowFormUserEntries(ByVal sender As String, Optional ByVal text As String = "")
        If _currentUser IsNot Nothing Then
            Dim f As New FormUserEntries
            f.Text = text & " " & startDate.Year & " " & _currentUser.UserFullName
            f.User = _currentUser
            f.SelectedYear = startDate.Year
            f.StartDate = startDate
            f.SelectedControl = sender
            f.ShowDialog()
        End If
    End Sub

    Private Sub txtMemo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)
        ' Sends link clicks in the memo through OpenWebLink's check of the scheme.
        OpenWebLink(e.LinkText)
    End Sub

    ''' <summary>
    ''' Opens the given link with the default handler if it is an absolute web or mail address
    ''' </summary>
    Private Sub OpenWebLink(ByVal target As String)
        Dim uri As Uri = Nothing
        ' Blank text and text that does not parse as an absolute URI are ignored; a bare host name
        ' without a scheme fails TryCreate.
        If String.IsNullOrWhiteSpace(target) OrElse Not Uri.TryCreate(target.Trim(), UriKind.Absolute, uri) Then Exit Sub
        ' Only http, https and mailto URIs are handed to the shell, so other schemes such as file
        ' are never started.
        If uri.Scheme = Uri.UriSchemeHttp OrElse uri.Scheme = Uri.UriSchemeHttps OrElse uri.Scheme = Uri.UriSchemeMailto Then
            System.Diagnostics.Process.Start(uri.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Styles for the heading cell of a property row; only the double-click handler's flag checks
    ''' decide whether a row's action runs.
    ''' </summary>
    Private Enum PropertyStyle
        NORMAL
        HIGHLIT
        ACTIONABLE
        NOTACTIONABLE
        HIGHLIT_ACTIONABLE
    End Enum


    ''' <summary>
    ''' Handles CellDoubleClick on any cell and dispatches on the first selected row's tag. Rows
    ''' keep their tag whatever their style, so each case checks its own permission flag again;
    ''' LinkClicked has no check.
    ''' </summary>
    Private Sub dgxEmployeeInformations_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgxEmployeeInformations.CellDoubleClick
        If dgxEmployeeInformations.SelectedRows.Count > 0 Then
            ' Heading rows have a Nothing tag, which the string cases treat as empty, so nothing
            ' matches.
            Dim action As String = DirectCast(dgxEmployeeInformations.SelectedRows(0).Tag, String)
            Select Case action
                Case "SetRemainingLeaveOfPrevYear"
                    If MayEditYearDataValues Then SetRemainingLeaveOfPrevYear()
                Case "SetSpecialLeave"
                    If MayEditYearDataValues Then SetSpecialLeave()
                Case "SetYearLeave"
                    If MayEditYearDataValues Then SetYearLeave()
                Case "ShowLeaveDeductions"
                    If MaySeeInformation Then ShowLeaveDeductions()
                Case "ShowRequests"
                    If MaySeeInformation Then ShowRequests()
                Case "ShowOvertime"
                    If MaySeeInformation Then
                        Dim f As New FormOvertimeDetails()
                        f.Text = My.Resources.WORD_OverTime & " - " & _currentUser.UserFullName
                        f.User = _currentUser
                        f.SelectedYear = startDate.Year
                        f.ShowDialog()
                    End If
                Case "SetPaidLeaveAfterExpiry"
                    If MayEditYearDataValues Then SetPaidLeaveAfterExpiry()
                Case "SetPaidLeaveBeforeExpiry"
                    If MayEditYearDataValues Then SetPaidLeaveBeforeExpiry()
                Case "SetExpDate"
                    If MayEditYearDataValues Then SetExpDate()
                Case "SetVacationNote"
                    If MayEditYearDataValues Then SetVacationNote()
                Case "LinkClicked"
                    LinkClicked()
                Case "EditUser"
                    ' Opens the user editor with the logged user's flattened units. A save
                    ' refreshes the grid and raises UserEdited; a year-data change refreshes;
                    ' entry changes are passed on as EntriesEdited.
                    If MayEditUser AndAlso _currentUser IsNot Nothing Then
                        Dim f As New FormSetUser(_currentUser)
                        f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
                        AddHandler f.Saved, AddressOf PassUserEdited
                        AddHandler f.YearDataChanged, AddressOf RefreshInformation
                        AddHandler f.EntriesChanged, AddressOf PassEntriesEdited
                        f.ShowDialog()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Refreshes before raising the event, so listeners see the panel already updated.
    ''' </summary>
    Private Sub PassUserEdited(e As EvroLor.UserManagement.User)
        RefreshInformation()
        RaiseEvent UserEdited(e)
    End Sub


    Private Sub PassEntriesEdited(calentries As CalendarEntryList)
        RaiseEvent EntriesEdited(calentries)
    End Sub


    ''' <summary>
    ''' Raised after the user editor saves, with the saved user.
    ''' </summary>
    Public Event UserEdited(e As EvroLor.UserManagement.User)
    ''' <summary>
    ''' Passes on the entry list the user editor reports, without reading it.
    ''' </summary>
    Public Event EntriesEdited(calentries As CalendarEntryList)

    ''' <summary>
    ''' Determines whether the button leading to the year charge settings is enabled, visible, etc...
    ''' </summary>
    ''' <remarks></remarks>
    Private MayEditYearDataValues As Boolean = False

    ''' <summary>
    ''' Determines whether clicking the <see cref=" MayEditUser"/> label is possible
    ''' </summary>
    ''' <remarks></remarks>
    Private MaySeeInformation As Boolean = False
    ''' <summary>
    ''' Gates the EditUser action; CheckAuthorisation sets it only in the full-rights tier.
    ''' </summary>
    Private MayEditUser As Boolean = False


    ''' <summary>
    ''' Clicking one of the anchors built in LoadMemo for URL tags opens the target only after
    ''' OpenWebLink's check of the scheme.
    ''' </summary>
    Private Sub txtMemo_MarkupLinkClick(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles txtMemo.MarkupLinkClick
        OpenWebLink(e.HRef)
    End Sub

    Private Sub expnlMemo_SizeChanged(sender As Object, e As System.EventArgs) Handles expnlMemo.SizeChanged
        ' Keeps the memo text as wide as its panel whenever the panel is resized.
        ResizeMemo()
    End Sub

    Private Sub ResizeMemo()
        ' A height of 0 in the minimum and maximum sizes leaves the height unconstrained, so only
        ' the width is pinned to the panel.
        txtMemo.MinimumSize = New Size(expnlMemo.Width, 0)
        txtMemo.MaximumSize = New Size(expnlMemo.Width, 0)

    End Sub
End Class
