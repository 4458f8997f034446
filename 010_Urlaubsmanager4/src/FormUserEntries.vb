' Lists one user's calendar entries for a single year and lets them be sorted, inspected and
' printed. Load calls LoadEntries, which reads User, SelectedYear and SelectedControl, so the
' caller must set these before showing the form. "Deductions" shows completed entries with the
' approved total, and "Request" shows pending entries with the requested total. Each row keeps its
' CalendarEntry in Tag for the properties dialog. After every fill or re-sort, Colorize re-stripes
' the rows.
Imports EvroLor.Utils

''' <summary>
''' Zeigt die Einträge eines Benutzers in einem Jahr an.
''' </summary>
Public Class FormUserEntries

    ''' <summary>
    ''' Orders ListView rows by the text of one sub-item column, in the direction fixed at
    ''' construction; the parameterless constructor keeps column 0 ascending.
    ''' </summary>
    Private Class mixedListViewItemComparer : Implements IComparer

        Private column As Integer = 0
        Private order As SortOrder = SortOrder.Ascending

        Public Sub New()

        End Sub

        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)

            Me.column = column
            Me.order = order

        End Sub

        ''' <summary>
        ''' Both arguments must be ListViewItems that have a sub-item at column; rows built here
        ''' have four cells (type, start, end, days), so columns 0 to 3 exist. Example with German
        ''' culture: "2,5" and "10" both parse as numbers, so 2.5 sorts before 10, whereas
        ''' String.Compare would put "10" first.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim result As Integer

            ' A pair is compared as numbers when both cells parse as numbers in the current
            ' culture, else as dates when both parse as dates. Otherwise that pair falls back to String.Compare on the cell text.
            Dim number1, number2 As Double
            If Double.TryParse(CType(x, ListViewItem).SubItems(column).Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number1) AndAlso Double.TryParse(CType(y, ListViewItem).SubItems(column).Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number2) Then
                result = number1.CompareTo(number2)
            ElseIf IsDate(CType(x, ListViewItem).SubItems(column).Text) AndAlso IsDate(CType(y, ListViewItem).SubItems(column).Text) Then

                Dim stringDate1 As String = CType(x, ListViewItem).SubItems(column).Text
                Dim stringDate2 As String = CType(y, ListViewItem).SubItems(column).Text

                ' Parse only runs after IsDate accepted both texts, so it is expected to succeed
                ' for them.
                Dim date1 As Date = DateTime.Parse(stringDate1)
                Dim date2 As Date = DateTime.Parse(stringDate2)

                result = DateTime.Compare(date1, date2)
            Else
                result = String.Compare(CType(x, ListViewItem).SubItems(column).Text, CType(y, ListViewItem).SubItems(column).Text)
            End If


            ' Negating turns an ascending result into a descending one, e.g. 1 becomes -1 and 0
            ' stays 0.
            If Me.order = SortOrder.Descending Then
                result *= -1
            End If

            Return result

        End Function

    End Class

#Region "Private Members"
    ''' <summary>
    ''' These fields only back the public properties, which the caller fills before the form loads.
    ''' </summary>
    Private _user As EvroLor.Utils.AbsenceUser
    Private _startdate As DateTime
    Private _selectedYear As Integer
    Private _selectedControl As String

#End Region

#Region "Form Functions"

    ''' <summary>
    ''' Nach dem Laden des Formulars muss die ListView erstellt werden.
    ''' </summary>
    Private Sub FormUserEntries_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' If User is Nothing, LoadEntries fails on User.ID.
        Me.LoadEntries(_selectedControl)
    End Sub

    ''' <summary>
    ''' Neue Listview befüllen
    ''' </summary>
    Private Sub LoadEntries(control As String)
        lstEntries.Items.Clear()
        ' The statistics are requested for SelectedYear up to EndOfYear(SelectedYear); both filter
        ' branches below read from this one result.
        Dim yearStats As EvroLor.AbsenceManagement.VacationYearStatistics = Program.UM4.GetVacationYearStatisticsForUserWithID(User.ID, SelectedYear, EvroLor.AbsenceManagement.AbsenceManagementUtil.EndOfYear(SelectedYear), False, DateTime.MinValue, DateTime.MinValue)
        ' Builds one row: type name, formatted start, formatted end and the absolute charge in
        ' days with up to two decimals, so -1.5 shows as "1.5" (or "1,5" in German culture). Tag
        ' keeps the entry for the double-click handler.
        Dim addEntry As Action(Of CalendarEntry) = Sub(entry As CalendarEntry)
                                                       Dim item As New ListViewItem With {.Tag = entry, .Text = entry.Type.AbsName}
                                                       item.SubItems.Add(entry.FormattedStart)
                                                       item.SubItems.Add(entry.FormattedEnd)
                                                       item.SubItems.Add(Math.Abs(entry.TotalChargeValueInDays).ToString("0.##"))
                                                       lstEntries.Items.Add(item)
                                                   End Sub

        ' Any other SelectedControl value leaves the list empty and lblSum unchanged.
        Select Case control
            Case "Deductions"
                yearStats.EntriesAbsences.Where(Function(ce As CalendarEntry) ce.IsCompleted).ToList.ForEach(addEntry)
                Me.lblSum.Text = My.Resources.WORD_Total & " " & yearStats.LeaveSubtractionsApproved.ToString("0.##")

            Case "Request"
                yearStats.EntriesAbsences.Where(Function(ce As CalendarEntry) ce.IsPending).ToList.ForEach(addEntry)
                Me.lblSum.Text = My.Resources.WORD_Total & " " & yearStats.LeaveSubtractionsRequested.ToString("0.##")

        End Select

        Me.Colorize()

    End Sub

    ''' <summary>
    ''' Übernimmt die Farbgebung.
    ''' </summary>
    Private Sub Colorize()

        ' Rows alternate starting with white at index 0, then light yellow at index 1, and so on.
        Dim colorit As Boolean = False

        For i As Integer = 0 To lstEntries.Items.Count - 1
            If colorit Then
                lstEntries.Items.Item(i).BackColor = Color.FromArgb(255, 255, 192)
            Else
                lstEntries.Items.Item(i).BackColor = Color.White

            End If
            ' Each sub-item gets the row's colour so that the stripe covers every column.
            For k As Integer = 0 To lstEntries.Items.Item(i).SubItems.Count - 1
                lstEntries.Items.Item(i).SubItems.Item(k).BackColor = lstEntries.Items.Item(i).BackColor
            Next
            colorit = Not colorit
        Next

    End Sub

#End Region

#Region "Public Properties"

    Public Property User As AbsenceUser
        Get
            Return _user
        End Get
        Set(value As AbsenceUser)
            _user = value
        End Set
    End Property
    Public Property StartDate As DateTime
        Get
            Return _startdate
        End Get
        Set(value As DateTime)
            _startdate = value
        End Set
    End Property
    Public Property SelectedYear As Integer
        Get
            Return _selectedYear
        End Get
        Set(value As Integer)
            _selectedYear = value
        End Set
    End Property
    Public Property SelectedControl As String
        Get
            Return _selectedControl
        End Get
        Set(value As String)
            _selectedControl = value
        End Set
    End Property
#End Region

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click


        ' It stays empty when SelectedControl matches neither case, so the report's total field is
        ' blank.
        Dim showvalue As String = String.Empty

        Select Case Me._selectedControl
            Case "Deductions"
                ' The total is fetched again with the same arguments that LoadEntries used, rather
                ' than being read from lblSum.
                showvalue = Program.UM4.GetVacationYearStatisticsForUserWithID(User.ID, SelectedYear, EvroLor.AbsenceManagement.AbsenceManagementUtil.EndOfYear(SelectedYear), False, DateTime.MinValue, DateTime.MinValue).LeaveSubtractionsApproved.ToString("0.##")
            Case "Request"
                showvalue = Program.UM4.GetVacationYearStatisticsForUserWithID(User.ID, SelectedYear, EvroLor.AbsenceManagement.AbsenceManagementUtil.EndOfYear(SelectedYear), False, DateTime.MinValue, DateTime.MinValue).LeaveSubtractionsRequested.ToString("0.##")

        End Select

        ' The report receives the ListView itself, in its current sort order, plus one
        ' semicolon-joined string: full name; year; total; the form caption.
        Dim reportviewer As New FormReportViewer With {.LSTV = Me.lstEntries, .Parameters = Me.User.FirstName & " " & Me.User.SurName & ";" & SelectedYear & ";" & showvalue & ";" & Text, .ReportResource = "Urlaubsmanager4.EmployeeEntries.rdlc"}
        reportviewer.ShowDialog()
        ' ShowDialog does not dispose the form, so it is disposed here after it closes.
        reportviewer.Dispose()

    End Sub

#Region "ListView"

    ''' <summary>
    ''' Die Eigenschaften des Eintrages anzeigen.
    ''' </summary>
    Private Sub lstEntries_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lstEntries.DoubleClick
        ' With no row selected the double-click does nothing.
        If Me.lstEntries.SelectedItems.Count = 0 Then Return
        Try
            Dim propsform As New FormEntryProperties
            ' Tag holds the CalendarEntry that LoadEntries stored; Object is converted to it
            ' implicitly.
            Dim entry As CalendarEntry = Me.lstEntries.SelectedItems(0).Tag
            propsform.Entry = entry
            propsform.Text = My.Resources.WORD_PropertiesOf & ": " & entry.Type.AbsName
            propsform.ShowDialog()
            propsform.Dispose()

        Catch ex As Exception
            ' Any error while opening the properties dialog is shown to the user instead of
            ' propagating.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub lstEntries_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstEntries.ColumnClick

        ' The direction is one shared state, not one per column: the first click sorts ascending,
        ' and each later click flips the direction, even when the click is on a different column.
        Select Case lstEntries.Sorting
            Case SortOrder.None
                lstEntries.Sorting = SortOrder.Ascending
            Case SortOrder.Ascending
                lstEntries.Sorting = SortOrder.Descending
            Case SortOrder.Descending
                lstEntries.Sorting = SortOrder.Ascending
        End Select

        ' Assigning ListViewItemSorter re-sorts the rows, so the stripes are recomputed afterwards
        ' to follow the new row order.
        lstEntries.ListViewItemSorter = New mixedListViewItemComparer(e.Column, lstEntries.Sorting)
        Me.Colorize()
    End Sub
#End Region


End Class
