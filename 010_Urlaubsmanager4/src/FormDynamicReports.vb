' Builds a monthly leave and absence report for the users in a supplied ListView and shows it in a
' ReportViewer. The build runs from the Load handler. It creates a data table with five fixed
' columns, one column per calendar entry type and one per visible user attribute. It then fills
' the table month by month, writing a heading row followed by one row per user. The column names
' go to an options dialog, and the fields chosen there become an in-memory report definition,
' which is loaded into the viewer together with the table. UserListView, StartDate and EndDate
' must therefore be set before the form loads.
Imports System.IO
Imports DynamicReports
Imports Microsoft.Reporting.WinForms
Imports DevComponents.DotNetBar

Public Class FormDynamicReports

#Region "Private Members"
    ''' <summary>
    ''' Rebuilt on every OpenDataFile call; its first table, dtSelectionEntries, is the one
    ''' ShowReport binds and GetAvailableFields reads.
    ''' </summary>
    Private m_dataSet As DataSet
    ''' <summary>
    ''' Report definition written by GenerateRdl; an existing stream is disposed before a new one
    ''' replaces it.
    ''' </summary>
    Private m_rdl As MemoryStream
#End Region

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#Region "Form Events"

    Private Sub FormDynamicReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Passing True shows the options dialog before anything is displayed; cancelling it closes
        ' the form.
        OpenDataFile(True)
    End Sub
#End Region

#Region "Private Methods"

    Private Sub ShowReport()
        ' Reset clears the definition and data sources of a previous run, so the Add below does
        ' not pile up sources.
        ReportViewer1.Reset()
        ReportViewer1.LocalReport.LoadReportDefinition(m_rdl)
        ' LocalReport matches data sources to the definition's datasets by name, so "MyData" has
        ' to be the dataset name the generated definition refers to.
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("MyData", m_dataSet.Tables(0)))
        ReportViewer1.RefreshReport()
    End Sub

    Private Function GenerateRdl(allFields As List(Of String), selectedFields As List(Of String), allCaptions As List(Of String)) As MemoryStream
        Dim ms = New MemoryStream()
        Dim generator = New RdlGenerator()
        ' Spaces become underscores so these names agree with column names built with the same
        ' replacement, as done for the five fixed columns.
        generator.AllFields = allFields.ConvertAll(Function(str) str.Replace(" ", "_"))
        generator.AllCaptions = allCaptions
        generator.SelectedFields = selectedFields.ConvertAll(Function(str) str.Replace(" ", "_"))
        generator.WriteXml(ms)
        ' Rewound because WriteXml leaves the position at the end; LoadReportDefinition reads from
        ' the current position.
        ms.Position = 0
        Return ms
    End Function

    Private Function GetAvailableFields() As List(Of String)
        Dim table = m_dataSet.Tables(0)
        Dim allFields = New List(Of String)()
        ' Collects column names, not captions, in table order: the fixed columns, the ID columns,
        ' then the attribute columns.
        For i As Integer = 0 To (table.Columns.Count - 1)
            allFields.Add(table.Columns(i).ColumnName)
        Next
        Return allFields
    End Function

    Private Sub OpenDataFile(ByVal showOptionsDialog As Boolean)
        Try
            Dim Reihe As Integer

            ' Both lists get one entry per column added below, so their length always equals the
            ' column count; selListAbsValues holds only empty strings.
            Dim selListAbsCaptions As New List(Of String)
            Dim selListAbsValues As New List(Of String)

            m_dataSet = New DataSet()
            ' Neue Tabelle für Userabwesenheiten erstellen
            m_dataSet.Tables.Add("dtSelectionEntries")

            'Ergänze über alle Urlaubsstati
            Dim AbsList As EvroLor.Utils.CalendarEntryTypeList = New EvroLor.Utils.CalendarEntryTypeList
            Dim col As DataColumn = Nothing
            Dim row As DataRow = Nothing

            '*****************************************************************
            ' 1. Erstelle Kopfzeile
            '*****************************************************************

            'Lade Kalendereinträge
            AbsList = Program.UM4.GetCalendarEntryTypes()

            ' A caption such as "A B" gives the column name "A_B". These five columns must stay
            ' first and in this order, because the row fill writes them by position 0 to 4.
            col = New DataColumn(My.Resources.Resources.WORD_Name.Replace(" ", "_"), Type.GetType("System.String"))
            col.Caption = My.Resources.Resources.WORD_Name
            selListAbsValues.Add("")
            selListAbsCaptions.Add(col.Caption)
            m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)


            col = New DataColumn(My.Resources.Resources.WORD_PersonelNumber.Replace(" ", "_"), Type.GetType("System.String"))
            col.Caption = My.Resources.Resources.WORD_PersonelNumber
            selListAbsValues.Add("")
            selListAbsCaptions.Add(col.Caption)
            m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)

            col = New DataColumn(My.Resources.Resources.WORD_OrgUnit.Replace(" ", "_"), Type.GetType("System.String"))
            col.Caption = My.Resources.Resources.WORD_OrgUnit
            selListAbsValues.Add("")
            selListAbsCaptions.Add(col.Caption)
            m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)

            col = New DataColumn(My.Resources.Resources.WORD_LeaveDeductions.Replace(" ", "_"), Type.GetType("System.String"))
            col.Caption = My.Resources.Resources.WORD_LeaveDeductions
            selListAbsValues.Add("")
            selListAbsCaptions.Add(col.Caption)
            m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)

            col = New DataColumn(My.Resources.Resources.WORD_RemainingLeave.Replace(" ", "_"), Type.GetType("System.String"))
            col.Caption = My.Resources.Resources.WORD_RemainingLeave
            selListAbsValues.Add("")
            selListAbsCaptions.Add(col.Caption)
            m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)

            'Ergänze Header Urlaubsarten
            For Each AbsRef As EvroLor.Utils.CalendarEntryType In AbsList
                ' Absence columns are named "ID" plus the type ID; the row fill strips the
                ' two-letter prefix to recover the ID.
                If Not m_dataSet.Tables("dtSelectionEntries").Columns.Contains("ID" & AbsRef.ID) Then
                    col = New DataColumn("ID" & AbsRef.ID, Type.GetType("System.String"))
                    col.Caption = AbsRef.AbsName
                    selListAbsValues.Add("")
                    selListAbsCaptions.Add(AbsRef.AbsName)
                    m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)
                End If
            Next

            'Ergänze Header Benutzerattribute
            Dim ZusatzFeldList As EvroLor.UserManagement.UserAttributeList = Program.UM4.GetAttributeList(True)
            For Each Attrib As EvroLor.UserManagement.UserAttribute In ZusatzFeldList
                ' Only visible attributes whose name is not already a column get a column.
                If Not m_dataSet.Tables("dtSelectionEntries").Columns.Contains(Attrib.Name) AndAlso Attrib.Visible Then
                    Dim ColType As Type = Type.GetType("System.String")
                    ' Any other DataType is resolved with Type.GetType, so it has to be a type
                    ' name that call can find, such as "System.Int32".
                    If Attrib.DataType <> "string" Then
                        ColType = Type.GetType(Attrib.DataType)
                    End If
                    col = New DataColumn(Attrib.Name, ColType)
                    col.Caption = Attrib.Label
                    selListAbsValues.Add("")
                    selListAbsCaptions.Add(col.Caption)
                    m_dataSet.Tables("dtSelectionEntries").Columns.Add(col)
                End If
            Next

            '*****************************************************************
            ' 2. Fülle Table mit Werten 
            '*****************************************************************

            Dim dicVacationLeft As New Dictionary(Of ULong, Decimal)

            'Iterate through months as long as the startdate and a month in past because it could be that vacationLeft changed retroactivly
            Dim Dates As DateTime = New System.DateTime(_startDate.Year, 1, 1)
            ' Months are walked from 1 January of the start year so the remaining leave is
            ' recalculated for every month before the range. A month's rows are added only when
            ' its last day is on or after _startDate. With StartDate 1 March 2023, January and
            ' February are calculated but not shown.
            While Dates <= _endDate

                Dim StartOfMonth As New DateTime(Dates.Year, Dates.Month, 1)
                ' Ends at 23:59:59 on the last day, so entries on that day fall inside the range
                ' and the comparison with _startDate includes the whole month.
                Dim EndOfMonth As New DateTime(Dates.Year, Dates.Month, Date.DaysInMonth(Dates.Year, Dates.Month), 23, 59, 59)

                row = m_dataSet.Tables("dtSelectionEntries").NewRow
                ' Each month opens with a header row: the month name goes into the first column
                ' and the remaining text cells repeat the column captions. The report therefore gets
                ' its headings from data rows, not from generated captions.
                row(0) = Dates.ToString(" MMMM yyyy")

                'Fülle den Rest mit den Spaltenüberschriften auf
                For i As Integer = 1 To (m_dataSet.Tables("dtSelectionEntries").Columns.Count - 1)
                    ' Only String columns receive the caption text; typed attribute columns stay
                    ' empty in heading rows, since caption text would not convert to their type.
                    If m_dataSet.Tables("dtSelectionEntries").Columns.Item(i).DataType Is GetType(String) Then
                        row(i) = m_dataSet.Tables("dtSelectionEntries").Columns.Item(i).Caption
                    End If
                Next

                If EndOfMonth >= _startDate Then
                    m_dataSet.Tables("dtSelectionEntries").Rows.Add(row)
                End If

                'Wiederhole für alle gefilterten Mitarbeiter
                Reihe = 0
                ' Each item's Tag must hold an AbsenceUser, and SubItems(1) supplies the org unit
                ' text; list order decides row order within a month.
                For Each User As ListViewItem In UserListView.Items
                    Reihe = Reihe + 1
                    Dim userEntry As EvroLor.Utils.AbsenceUser = Program.UM4.GetUserWithFullCalculationDetailsEx(DirectCast(User.Tag, EvroLor.Utils.AbsenceUser).ID, StartOfMonth, EndOfMonth, True)
                    Dim userOverTimeEntries As EvroLor.Utils.CalendarEntryList = Program.UM4.GetOvertimeEntriesOfUser(userEntry, StartOfMonth, EndOfMonth, True, True, True)

                    'Load Vacation Year statistics
                    Dim userVacationYearStat = Program.UM4.GetVacationYearStatisticsForUserWithID(userEntry.ID, EndOfMonth.Year, EndOfMonth, False, Date.MinValue, Date.MinValue)

                    ' A user for whom no statistics come back gets no row in that month.
                    If userVacationYearStat IsNot Nothing Then
                        'Save the user vacation left to dictionary
                        If Not dicVacationLeft.Keys.Contains(userEntry.ID) Then
                            ' Users whose entries the current user may not view are stored with
                            ' zero remaining leave.
                            If Not Program.UM4.MayViewEntriesOfUser(userEntry) Then
                                dicVacationLeft.Add(userEntry.ID, 0)
                            Else
                                dicVacationLeft.Add(userEntry.ID, userVacationYearStat.LeaveRemainingOnDueDate)
                            End If
                        Else
                            If Not Program.UM4.MayViewEntriesOfUser(userEntry) Then
                                dicVacationLeft(userEntry.ID) = 0
                            Else
                                dicVacationLeft(userEntry.ID) = userVacationYearStat.LeaveRemainingOnDueDate
                            End If
                        End If


                        row = m_dataSet.Tables("dtSelectionEntries").NewRow
                        Dim selSpalte As Integer = 0

                        'Gehe alle Spalten nach Abwesenheiten durch und fülle sie mit Zahlen
                        For Sp As Integer = 0 To (m_dataSet.Tables("dtSelectionEntries").Columns.Count - 1)
                            ' Values are written by position: indexes 0 to 4 are the fixed
                            ' columns, then one index per calendar entry type, then the
                            ' attributes, matching the order in which the columns were built.
                            selSpalte = 0
                            'Name
                            row.Item(selSpalte) = User.Text                         'Name
                            ' Restricted users keep their row, but the name carries a notice and
                            ' the figures below are replaced by 0 or "-".
                            If Not Program.UM4.MayViewEntriesOfUser(userEntry) Then
                                row.Item(selSpalte) = User.Text & " (" & My.Resources.Resources.MSG_AbsencePresenceOnly & ")"
                            End If

                            'Personalnummer
                            selSpalte = selSpalte + 1
                            row.Item(selSpalte) = userEntry.PersonalNumber            'Personalnummer

                            'Org Einheit
                            selSpalte = selSpalte + 1
                            row.Item(selSpalte) = User.SubItems(1).Text               'Org Einheit

                            'Selected Year urlaubsanspruch berechnen
                            selSpalte = selSpalte + 1
                            ' The approved leave subtractions go into the leave deductions column.
                            row.Item(selSpalte) = userVacationYearStat.LeaveSubtractionsApproved
                            If Not Program.UM4.MayViewEntriesOfUser(userEntry) Then
                                row.Item(selSpalte) = 0
                            End If

                            'Urlaub Rest
                            selSpalte = selSpalte + 1
                            row.Item(selSpalte) = dicVacationLeft(userEntry.ID)

                            'Ergänze für alle Urlaubsarten die Daten
                            For Count As Integer = 0 To AbsList.Count - 1
                                selSpalte = selSpalte + 1
                                ' Substring(2) turns a column name like "ID7" into "7", which
                                ' GetAbsenceCountByUser parses back into the type ID.
                                Dim abwTage As Decimal = GetAbsenceCountByUser(userEntry.ActualCalendarEntries, userOverTimeEntries, m_dataSet.Tables("dtSelectionEntries").Columns.Item(selSpalte).ColumnName.Substring(2))

                                row.Item(selSpalte) = abwTage
                                If Not Program.UM4.MayViewEntriesOfUser(userEntry) Then
                                    row.Item(selSpalte) = 0
                                End If
                            Next

                            'Zusätzliche Userfelder
                            For Each itemField As EvroLor.UserManagement.UserAttribute In userEntry.Attributes
                                If itemField.Visible Then
                                    For Each aField As EvroLor.UserManagement.UserAttribute In ZusatzFeldList
                                        If aField.Visible AndAlso itemField.Name = aField.Name Then
                                            selSpalte = selSpalte + 1
                                            Dim userAttributValue As String = itemField.Value
                                            'Convert Predefined Values to Translated (Textfiels set to Value not Translated)
                                            If Not String.IsNullOrEmpty(userAttributValue) Then
                                                ' A stored value equal to one of the predefined
                                                ' values is shown as its translated text when one
                                                ' exists; other values stay as entered.
                                                Dim userPredefinedAttributeValue = (From p In itemField.PossibleValues Where p.Value = userAttributValue).FirstOrDefault()
                                                If Not IsNothing(userPredefinedAttributeValue) AndAlso Not String.IsNullOrEmpty(userPredefinedAttributeValue.TranslatedValue) Then
                                                    userAttributValue = userPredefinedAttributeValue.TranslatedValue
                                                End If
                                            End If
                                            row.Item(selSpalte) = userAttributValue
                                            If Not Program.UM4.MayViewEntriesOfUser(userEntry) Then
                                                ' Attribute cells of restricted users get "-" rather
                                                ' than 0, because these columns can hold text.
                                                row.Item(selSpalte) = "-"
                                            End If
                                            ' Stops at the first list attribute with the same
                                            ' name, so one user attribute fills at most one
                                            ' column.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next

                        Next

                        If EndOfMonth >= _startDate Then
                            m_dataSet.Tables("dtSelectionEntries").Rows.Add(row)
                        End If

                    End If

                Next

                Dates = Dates.AddMonths(1)
            End While

            Dim allFields As List(Of String) = GetAvailableFields()

            ' The dialog receives the column names together with the readable captions at matching
            ' positions.
            Dim optionsDlg = New ReportOptionsDialog(allFields, selListAbsCaptions, Program.UM4)

            If showOptionsDialog Then
                ' If the dialog is cancelled, nothing is built and the form closes.
                If optionsDlg.ShowDialog() <> DialogResult.OK Then
                    optionsDlg.Dispose()
                    Me.Close()
                    Return
                End If
            End If
            ' When showOptionsDialog is False the dialog is never shown, and whatever selection it
            ' holds on construction is used.
            Dim selectedFields As List(Of String) = optionsDlg.GetSelectedFields()
            optionsDlg.Dispose()

            If m_rdl IsNot Nothing Then
                m_rdl.Dispose()
            End If

            ' selListAbsValues supplies one empty caption per column.
            m_rdl = GenerateRdl(allFields, selectedFields, selListAbsValues)
            ShowReport()
        Catch ex As Exception
            ' Any exception raised while building the table or the report, such as a failed ID
            ' parse, ends here, and no report is shown.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sums one user's approved time for one calendar entry type: work days from regular entries
    ''' plus hours from overtime entries, so the unit of the result depends on which list the
    ''' entries came from.
    ''' </summary>
    Private Function GetAbsenceCountByUser(entries As EvroLor.Utils.CalendarEntryList, overTimeEntries As EvroLor.Utils.CalendarEntryList, absenceID As String) As Decimal
        Dim AbsTage As Decimal = 0

        'Add APPROVAL Normal Presences
        For Each absItem As EvroLor.Utils.CalendarEntry In entries
            ' Entries in status CANCELAPPLICATION are counted the same as approved ones.
            If absItem.ActualStatus = "APPROVAL" OrElse absItem.ActualStatus = "CANCELAPPLICATION" Then
                ' Entries whose type class contains OVERTIME are left out here; only
                ' overTimeEntries contributes overtime.
                If Not absItem.Type.CalClass.Contains("OVERTIME") Then
                    ' absenceID is parsed on every iteration; a non-numeric value throws a
                    ' FormatException, which OpenDataFile catches.
                    If absItem.Type.ID = Int32.Parse(absenceID) Then
                        AbsTage += absItem.TotalLengthInWorkDays
                    End If
                End If
            End If
        Next

        'Add APPROVAL OVERTIMEENTRIES
        For Each absItem As EvroLor.Utils.CalendarEntry In overTimeEntries
            If absItem.ActualStatus = "APPROVAL" Then
                If absItem.Type.ID = Int32.Parse(absenceID) Then
                    ' Minutes become hours with the sign dropped: -90 minutes adds 1.5.
                    AbsTage += (Math.Abs(absItem.OverTimeMinutes) / 60D)
                End If
            End If
        Next

        Return AbsTage
    End Function

#End Region

#Region "GUI Events"

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes the form and then disposes it explicitly.
        Me.Close()
        Me.Dispose()
    End Sub

#End Region

#Region "Properties"
    Private _userListView As ListView
    ''' <summary>
    ''' Read during Load, so it must be assigned before the form is shown.
    ''' </summary>
    Public Property UserListView() As ListView
        Set(ByVal value As ListView)
            _userListView = value
        End Set
        Get
            Return _userListView
        End Get
    End Property

    Private _selectedUser As EvroLor.UserManagement.User

    Public Property SeldctedUser() As EvroLor.UserManagement.User
        Set(value As EvroLor.UserManagement.User)
            _selectedUser = value
        End Set
        Get
            Return _selectedUser
        End Get
    End Property

    Private _startDate As DateTime

    ''' <summary>
    ''' The first month shown is the one containing StartDate; earlier months of the same year are
    ''' calculated but not added.
    ''' </summary>
    Public Property StartDate() As DateTime
        Set(value As DateTime)
            _startDate = value
        End Set
        Get
            Return _startDate
        End Get
    End Property

    Private _endDate As DateTime

    ''' <summary>
    ''' The month loop compares the first of each month with EndDate, so EndDate 15 June still
    ''' includes June.
    ''' </summary>
    Public Property EndDate() As DateTime
        Set(value As DateTime)
            _endDate = value
        End Set
        Get
            Return _endDate
        End Get
    End Property

#End Region

End Class
