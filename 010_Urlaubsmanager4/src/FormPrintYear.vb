' Draws a landscape year overview for one absence user onto a print page, both in the form's
' preview control and on a printer the user picks. The caller sets the date range and the print
' options, then assigns User, which reloads the user for that range, then calls DialogDarstellen.
' Each PrintPage event draws a title, a 12-row by 31-column day grid with work days, free days,
' holidays and calendar entries, optional leave figures, vacation and holiday lists, a legend and
' a footer. The position fields x, y, x_zell and y_zell are shared across the drawing steps and
' are reset at the start of every page.
Imports EvroLor.Utils
Imports EvroLor.AbsenceManagement
Imports System.Drawing.Printing

Public Class FormPrintYear

#Region "Constructor"
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
#End Region

#Region "Private Properties"
    ' Declaring Objects
    Dim Myfont As New Font("Calibri", 8, FontStyle.Bold)
    ''' <summary>
    ''' Used for weekday abbreviations, entry abbreviations, the leave table and the legend text.
    ''' </summary>
    Dim DayFont As New Font("Calibri", 7, FontStyle.Bold)
    Dim HollyDayFont As New Font("Calibri", 7, FontStyle.Bold)
    Dim YearFont As New Font("Calibri", 20, FontStyle.Bold)
    Dim UserName As New Font("Calibri", 12)
    Dim FusszeileFont As New Font("Calibri", 7)

    ''' <summary>
    ''' Blue one-pixel outline for every grid cell and header cell.
    ''' </summary>
    Dim Stift As New Pen(Color.Blue, 1)
    Dim LinienStift As New Pen(Color.Black, 1)
    Dim LinieFusszeile As New Pen(Color.Blue, 1)
    Dim StrStift As Brush = Brushes.Black
    Dim HolidayStift As Brush = Brushes.Red
    Dim CellBackcolor As Brush = Brushes.WhiteSmoke
    ''' <summary>
    ''' Hatch over the grid cells past a month's last day, such as columns 29 to 31 in February of a
    ''' non-leap year.
    ''' </summary>
    Dim RestTage As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.Silver, Color.Transparent)
    ''' <summary>
    ''' Fill for non-working weekdays and for holidays; the FreeDaysColor setter rebuilds it with a
    ''' new background and the same hatch and foreground.
    ''' </summary>
    Dim FreieTage As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent10, Color.Silver, Color.LemonChiffon)
    ''' <summary>
    ''' Fill for ordinary working days; WorkDaysColor replaces it with a solid brush.
    ''' </summary>
    Dim ArbeitsTage As Brush = Brushes.Transparent
    ''' <summary>
    ''' Drawing cursor for the month-name column and the header row; after the month loop y sits at
    ''' the bottom edge of the grid.
    ''' </summary>
    Dim x As Single = 0
    Dim y As Single = 0
    ''' <summary>
    ''' Drawing cursor for the day cells, moved one cell width per day and one cell height per
    ''' month.
    ''' </summary>
    Dim x_zell As Single = 0
    Dim y_zell As Single = 0
    Dim chDelta As Single = 30
    Dim skalierFaktor As Single = 1
    ''' <summary>
    ''' Computed once when the field is created, so it is 30 * 1 = 30 and only sets the legend's row
    ''' spacing.
    ''' </summary>
    Dim Cellhöhe As Integer = chDelta * skalierFaktor

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on myPrintDocument_PrintPage follows every new
    ''' PrintDocument assigned to this variable.
    ''' </summary>
    Private WithEvents myPrintDocument As New System.Drawing.Printing.PrintDocument()


    Private _usr As AbsenceUser
    ''' <summary>
    ''' Defaults to the current calendar year; the grid itself is always drawn for _startDate.Year.
    ''' </summary>
    Private _startDate As Date = New Date(Now.Year, 1, 1)
    Private _endDate As Date = New Date(Now.Year, 12, 31)
    ''' <summary>
    ''' Filled by GetCurrentAbsTypes just before the legend is drawn.
    ''' </summary>
    Private _absTypeList As New CalendarEntryTypeList
    Private _ignoreApplications As Boolean = False
    Private _printSickness As Boolean = False
    Private _printVacationDateAndHolidays As Boolean = False
    Private _printLegend As Boolean = False
    Private _printLeaveTable As Boolean = False
    Private _caption As String = String.Empty
    Private _freeDaysColor As Color = Color.LemonChiffon
    Private _workDaysColor As Color = Color.Transparent

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Collects each entry type found among the user's current entries once, compared by ID, and
    ''' leaves out sickness types unless PrintSickness is set, so the legend matches the entries
    ''' drawn in the grid.
    ''' </summary>
    Private Sub GetCurrentAbsTypes()
        _absTypeList.Clear()

        Dim typeExists As Boolean = False
        For Each ce As CalendarEntry In _usr.ActualCalendarEntries
            If PrintSickness OrElse Not ce.Type.IsSickness Then
                typeExists = False
                For Each cet As CalendarEntryType In _absTypeList
                    If cet.ID = ce.Type.ID Then
                        typeExists = True
                        Exit For
                    End If
                Next
                If typeExists = False Then _absTypeList.Add(ce.Type)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts a new landscape PrintDocument into the preview control, which renders it through the
    ''' PrintPage handler, and then shows the form modally.
    ''' </summary>
    Public Function DialogDarstellen() As DialogResult
        myPrintDocument = New System.Drawing.Printing.PrintDocument

        myPrintDocument.DefaultPageSettings.Landscape = True

        PrintPreviewControl.Document = myPrintDocument

        ShowDialog()
        Return Windows.Forms.DialogResult.Abort
    End Function

    ''' <summary>
    ''' Draws the whole page in one pass: title, day-number header, month rows, leave table,
    ''' vacation and holiday lists, legend and footer, in that order, advancing rectX and rectY
    ''' between the sections.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage
        ' [1.Schritt] - Sie können das Graphics - Objekt holen indem Sie die Dokument - PrintPage - Ereignisprozedur bedienen 
        Cursor = Cursors.WaitCursor
        ' Lets the wait cursor appear before the long drawing work begins.
        Application.DoEvents()

        ' Alle Feiertage ermitteln und einen Zeitraum über die Kalenderdaten erstellen
        ' Mit Hilfe der Kalenderdaten können wir nun überpfüfen ob ein Feiertag bereits einen fixes Datum besitzt oder das Datum erst berechnet werden muss
        Dim holidays As DateListCollection = New DateListCollection()
        holidays.AddRange(Program.UM4.GetHolidays())
        ' Finds the user's default holiday list by ID anywhere in the holiday tree; Nothing leaves
        ' FerienList empty.
        Dim Ferien As Datelist = FindDatelist(holidays, _usr.DefaultHolidayDateList.DateListID)
        Dim FerienList As CalendarDateList = New CalendarDateList()
        If Ferien IsNot Nothing Then
            FerienList = Ferien.GetAllDates()
            Dim allwaysSortedCalendarDates As Dictionary(Of Date, CalendarDate) = New Dictionary(Of Date, CalendarDate)()
            Dim dateValue As Date
            For Each [cdate] As CalendarDate In FerienList
                ' Works out each holiday's date in the end year, keeps it only inside the print
                ' range and writes it back into DateValue on the list item.
                dateValue = [cdate].GetHolidayValue(_endDate.Year)
                If _startDate <= dateValue AndAlso dateValue <= _endDate Then
                    If dateValue <> [cdate].DateValue Then
                        [cdate].DateValue = dateValue
                    End If

                    ' When two holidays fall on the same date, only the first one is kept.
                    If Not allwaysSortedCalendarDates.ContainsKey(dateValue) Then
                        allwaysSortedCalendarDates.Add(dateValue, [cdate])
                    End If
                End If
            Next

            FerienList.Clear()
            For Each cd As CalendarDate In allwaysSortedCalendarDates.Values
                FerienList.Add(cd)
            Next

            ' Dictionary enumeration gives no date order, so this sort sets the order used in the
            ' printed holiday list.
            FerienList.Sort()
        End If

        ' Defaultferienkalender
        Dim dateLists As DateListCollection = Program.UM4.GetUserDefinedDateLists()
        Dim defaultVacationDateList As New Datelist()

        ' The empty-name check matters because an empty name would match every list through
        ' Contains.
        If _usr.ID > 0 AndAlso Not String.IsNullOrEmpty(_usr.DefaultHolidayDateList.DateListName) Then
            For Each vac As Datelist In dateLists
                ' Underscores and hyphens become spaces on both sides, so "School_A" and
                ' "School-A" match; the first list that contains the name and has a date in the
                ' start year wins.
                Dim dateListNAme As String = vac.DateListName.Replace("_", " ").Replace("-", " ")
                Dim userDefaultvacationDateListName = _usr.DefaultHolidayDateList.DateListName.Replace("_", " ").Replace("-", " ")
                If dateListNAme.Contains(userDefaultvacationDateListName) Then
                    If vac.Dates.Exists(Function(d) d.DateValue.Year = _startDate.Year) Then
                        defaultVacationDateList = vac
                        Exit For
                    End If
                End If
            Next
        End If

        ' Determining continous date ranges
        Dim rangeList As New List(Of CalendarDateList)
        ' Groups in-range vacation dates by Name, so every date with the same name lands in one
        ' list whether or not the dates are adjacent; the lists are sorted later so the first and
        ' last date give the printed span.
        For Each vacationDate As CalendarDate In defaultVacationDateList.Dates
            If vacationDate.DateValue >= _startDate AndAlso vacationDate.DateValue <= _endDate Then
                Dim cdList As New CalendarDateList()
                cdList.Add(vacationDate)

                Dim added As Boolean = False
                For Each r As CalendarDateList In rangeList
                    If r(0).Name = vacationDate.Name Then
                        r.AddRange(cdList)
                        added = True
                        Exit For
                    End If
                Next
                If Not added Then rangeList.Add(cdList)
            End If
        Next

        Dim g As Graphics = e.Graphics
        Dim printableArea As RectangleF = myPrintDocument.DefaultPageSettings.PrintableArea
        ' Mono reports no printable area: the page's bounds stand for it there.
        If printableArea.IsEmpty Then printableArea = e.PageBounds
        ' The longer side is used as the page width and the shorter side as the height, whatever
        ' orientation the page reports.
        Dim vs As Single = Math.Max(printableArea.Height, printableArea.Width)
        Dim hs As Single = Math.Min(printableArea.Height, printableArea.Width)
        Dim yearLayout As New YearCalendarLayoutValues

        ' Querformat
        ' Maximal size to use as maximal dimension for the borders of the calendar boxes
        ' "Land"scape and "Hoch"format are only values and do not translate directly to orientation landscape or portrait
        Dim maxWidth As Integer = Math.Floor((vs - yearLayout.EntryCalendarLeftEdge - yearLayout.LeftEdge) / 31)
        Dim maxHeight As Integer = Math.Floor((hs - yearLayout.EntryCalendarTopEdge - yearLayout.TopEdge) / 12)

        Dim maxDimension As Integer = Math.Min(maxWidth, maxHeight)

        ' Built again with the square cell size; the first instance only supplies the edge values
        ' for the computation above.
        yearLayout = New YearCalendarLayoutValues(maxDimension, maxDimension)

        x = yearLayout.LeftEdge
        y = yearLayout.TopEdge

        x_zell = yearLayout.EntryCalendarLeftEdge
        y_zell = yearLayout.EntryCalendarTopEdge

        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        ' The title is centered across the width between the two left margins, just above
        ' CaptionMargin.
        Dim textRect As New RectangleF(yearLayout.LeftEdge, yearLayout.CaptionMargin - 10, vs - yearLayout.LeftEdge - yearLayout.LeftEdge, 20)

        If Me._caption <> String.Empty Then
            ' The title is the caption, or a resource word when no caption is set, followed by the
            ' user's name and org unit; User must be set before printing.
            g.DrawString(Me._caption & " - " & Me.User.FirstName & " " & Me.User.SurName & " (" & Me.User.OrgUnit.Name & ")", UserName, StrStift, textRect, sf)
        Else
            g.DrawString(My.Resources.WORD_YearOverView & " - " & Me.User.FirstName & " " & Me.User.SurName & " (" & Me.User.OrgUnit.Name & ")", UserName, StrStift, textRect, sf)
        End If

        g.DrawString(_startDate.Year, YearFont, StrStift, x + 5, y - 5)

        ' [2.Schritt] - in der PrintPage - Ereignisprozedur die Grafik (oder Text)  auf das erhaltene Graphics - Objekt zeichnen,
        For m As Integer = 0 To 30
            ' Header row of 31 day numbers "01" to "31", drawn at y, beside the year text.
            g.FillRectangle(CellBackcolor, x_zell, y, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
            g.DrawRectangle(Stift, x_zell, y, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
            g.DrawString((m + 1).ToString("00"), Myfont, StrStift, x_zell + 3, y + yearLayout.MonthCellHeight - 20)
            x_zell += yearLayout.MonthCellWidth
        Next

        ' To simplify further processes I return to the beginning of the calendar
        x_zell = yearLayout.EntryCalendarLeftEdge
        ' y moves down to the grid top so month names line up with the day rows drawn at y_zell.
        y = yearLayout.EntryCalendarTopEdge

        For k As Integer = 0 To 11
            ' Datum generieren = 1.Tag des monats
            Dim ActMonth As Date = New Date(_startDate.Year, k + 1, 1)
            g.FillRectangle(CellBackcolor, x, y, yearLayout.WidthMonthName, yearLayout.MonthCellHeight)
            g.DrawRectangle(Stift, x, y, yearLayout.WidthMonthName, yearLayout.MonthCellHeight)
            g.DrawString(ActMonth.ToString("MMMM"), Myfont, StrStift, x + 1, y + 1)
            ' y moves ahead of the day cells; the day cells use y_zell, which started at the same
            ' top edge.
            y = y + yearLayout.MonthCellHeight

            Dim fixedMonth As Integer = ActMonth.Month
            For n As Integer = 0 To 30

                ' Once the day rolls into the next month, for example 1 March at column 29 of
                ' February 2023, the cell goes to the hatched branch.
                If ActMonth.Month = fixedMonth Then
                    ' Weekdays outside the user's work days are filled as free days, whether or
                    ' not they are holidays.
                    If Not _usr.WorkDays.WeekDays.Contains(ActMonth.DayOfWeek) Then
                        g.FillRectangle(FreieTage, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                    Else
                        If _printVacationDateAndHolidays = True Then
                            Dim dateIsHolidayInAnyYear As Boolean = False

                            If Not FerienList Is Nothing Then
                                For Each sickDate As CalendarDate In FerienList
                                    ' A holiday with a vacation subtraction value below 1 counts
                                    ' as a free day here; its date is computed for the start year.
                                    If ActMonth = sickDate.GetHolidayValue(_startDate.Year) AndAlso sickDate.VacationSubtractionValue < 1 Then
                                        dateIsHolidayInAnyYear = True
                                        Exit For
                                    End If
                                Next
                            End If

                            If dateIsHolidayInAnyYear = True Then
                                g.FillRectangle(FreieTage, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                            Else
                                g.FillRectangle(ArbeitsTage, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                            End If
                        Else
                            g.FillRectangle(ArbeitsTage, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                        End If
                    End If

                    ' Entries covering the day paint the lower half of the cell, so the weekday
                    ' text in the upper half stays readable: morning fills the left half,
                    ' afternoon fills the right half, and anything else fills the full width.
                    For Each Eintrag As CalendarEntry In _usr.ActualCalendarEntries
                        If Me.PrintSickness OrElse Not Eintrag.Type.IsSickness Then
                            If ActMonth >= Eintrag.EntryStart AndAlso ActMonth <= Eintrag.EntryEnd Then
                                Dim heightHalf As Single = yearLayout.MonthCellHeight / 2
                                Dim widthHalf As Single = yearLayout.MonthCellWidth / 2

                                ' Entries that are still pending are drawn in silver with white
                                ' letters, and left out entirely when IgnoreApplications is set;
                                ' all other statuses use the type's own colors.
                                If Eintrag.ActualStatus = "APPLICATION" OrElse Eintrag.ActualStatus = "DEPUTYAPPROVAL" OrElse Eintrag.ActualStatus = "PARTIALAPPROVAL" OrElse Eintrag.ActualStatus = "PLAN" Then
                                    If Eintrag.EntryDayTime.ID = "MORNING" Then
                                        If Not IgnoreApplications Then
                                            g.FillRectangle(Brushes.Silver, x_zell, y_zell + heightHalf, widthHalf - 1, heightHalf)

                                            If ActMonth = Eintrag.EntryStart Then
                                                Dim Schrift As Brush = Brushes.White
                                                ' The two-letter type mark appears only on the
                                                ' entry's first day, and Substring throws if AbsName
                                                ' is shorter than two characters.
                                                g.DrawString(Eintrag.Type.AbsName.Substring(0, 2), DayFont, Schrift, x_zell + 1, y_zell + heightHalf + 2)
                                            End If
                                        End If
                                    ElseIf Eintrag.EntryDayTime.ID = "AFTERNOON" Then
                                        If Not IgnoreApplications Then
                                            g.FillRectangle(Brushes.Silver, x_zell + widthHalf, y_zell + heightHalf, widthHalf, heightHalf)

                                            If ActMonth = Eintrag.EntryStart Then
                                                Dim Schrift As Brush = Brushes.White
                                                g.DrawString(Eintrag.Type.AbsName.Substring(0, 2), DayFont, Schrift, x_zell + widthHalf + 1, y_zell + heightHalf + 2)
                                            End If
                                        End If
                                    Else
                                        If Not IgnoreApplications Then
                                            g.FillRectangle(Brushes.Silver, x_zell, y_zell + heightHalf, yearLayout.MonthCellWidth, heightHalf)

                                            If ActMonth = Eintrag.EntryStart Then
                                                Dim Schrift As Brush = Brushes.White
                                                g.DrawString(Eintrag.Type.AbsName.Substring(0, 2), DayFont, Schrift, x_zell + 7, y_zell + heightHalf + 2)
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Brushes made per entry are disposed at the end of the Using
                                    ' block.
                                    Using typeBack As New SolidBrush(Color.FromArgb(Eintrag.Type.BackColor)), typeFore As New SolidBrush(Color.FromArgb(Eintrag.Type.ForeColor))
                                        If Eintrag.EntryDayTime.ID = "MORNING" Then
                                            g.FillRectangle(typeBack, x_zell, y_zell + heightHalf, widthHalf - 1, heightHalf)

                                            If ActMonth = Eintrag.EntryStart Then
                                                Dim Schrift As Brush = typeFore
                                                g.DrawString(Eintrag.Type.AbsName.Substring(0, 2), DayFont, Schrift, x_zell + 1, y_zell + heightHalf + 2)
                                            End If
                                        ElseIf Eintrag.EntryDayTime.ID = "AFTERNOON" Then
                                            g.FillRectangle(typeBack, x_zell + widthHalf, y_zell + heightHalf, widthHalf, heightHalf)

                                            If ActMonth = Eintrag.EntryStart Then
                                                Dim Schrift As Brush = typeFore
                                                g.DrawString(Eintrag.Type.AbsName.Substring(0, 2), DayFont, Schrift, x_zell + widthHalf + 1, y_zell + heightHalf + 2)
                                            End If
                                        Else
                                            g.FillRectangle(typeBack, x_zell, y_zell + heightHalf, yearLayout.MonthCellWidth, heightHalf)

                                            If ActMonth = Eintrag.EntryStart Then
                                                Dim Schrift As Brush = typeFore
                                                g.DrawString(Eintrag.Type.AbsName.Substring(0, 2), DayFont, Schrift, x_zell + 7, y_zell + heightHalf + 2)
                                            End If
                                        End If
                                    End Using
                                End If
                            End If
                        End If
                    Next
                    ' if EntryDate -> RetirementDate
                    If ActMonth < _usr.EntryDate OrElse ActMonth > _usr.RetirementDate Then
                        Using ausserDienst As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DarkHorizontal, Color.Gray, Color.Transparent)
                            g.FillRectangle(ausserDienst, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                        End Using
                    End If
                    ' The border and weekday text are drawn after the fills so they stay on top.
                    g.DrawRectangle(Stift, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                    g.DrawString(ActMonth.ToString("ddd"), DayFont, StrStift, x_zell, y_zell)

                    If _printVacationDateAndHolidays = True Then
                        If Not FerienList Is Nothing Then
                            For Each sickDate As CalendarDate In FerienList
                                If ActMonth = sickDate.GetHolidayValue(_startDate.Year) AndAlso sickDate.VacationSubtractionValue < 1 Then
                                    ' Holiday weekday text is drawn again in red over the black
                                    ' text from the step above.
                                    g.DrawString(ActMonth.ToString("ddd"), DayFont, HolidayStift, x_zell, y_zell)
                                End If
                            Next
                        End If
                    End If
                Else
                    g.DrawRectangle(Stift, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                    g.FillRectangle(RestTage, x_zell, y_zell, yearLayout.MonthCellWidth, yearLayout.MonthCellHeight)
                End If


                x_zell += yearLayout.MonthCellWidth
                ActMonth = ActMonth.AddDays(1)
            Next
            ' Back to the first column, one row down for the next month.
            x_zell = yearLayout.EntryCalendarLeftEdge
            y_zell += yearLayout.MonthCellHeight
        Next


        ' The lower sections start at the grid's bottom-left corner.
        Dim rectX As Single = x
        Dim rectY As Single = y

        'Draw values for leaves if the option is set

        Dim absYear As VacationYearStatistics = Program.UM4.GetVacationYearStatisticsForUserWithID(_usr.ID, _startDate.Year, AbsenceManagementUtil.EndOfYear(_startDate.Year), False, Date.MinValue, Date.MinValue)

        If _printLeaveTable = True Then

            ' Each leave column is a label with its value 15 units below it, and each column sits
            ' a fixed distance to the right of the one before.
            rectY += 30
            g.DrawString(My.Resources.WORD_LeaveData, DayFont, StrStift, rectX, rectY)
            rectY += 20
            g.DrawString(My.Resources.WORD_AnnualLeave, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.AnnualLeave, DayFont, StrStift, rectX, rectY + 15)
            rectX += 75

            g.DrawString(My.Resources.WORD_SpecialeLeave, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.SpecialLeave, DayFont, StrStift, rectX, rectY + 15)
            rectX += 75

            g.DrawString(My.Resources.WORD_RemainingLeave, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.CarriedLeave, DayFont, StrStift, rectX, rectY + 15)
            rectX += 90

            g.DrawString(My.Resources.WORD_Overall, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.LeaveEntitlement, DayFont, StrStift, rectX, rectY + 15)
            rectX += 70

            g.DrawString(My.Resources.WORD_PaymentsBeforeExpiry, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.LeavePaidBeforeExpiry, DayFont, StrStift, rectX, rectY + 15)
            rectX += 110

            g.DrawString(My.Resources.WORD_PaymentsAfterExpiry, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.LeavePaidAfterExpiry, DayFont, StrStift, rectX, rectY + 15)
            rectX += 110

            g.DrawString(My.Resources.WORD_Consumed, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.LeaveSubtractionsApproved, DayFont, StrStift, rectX, rectY + 15)
            rectX += 70

            g.DrawString(My.Resources.REPORT_Requested, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.LeaveSubtractionsRequested, DayFont, StrStift, rectX, rectY + 15)
            rectX += 70


            g.DrawString(My.Resources.WORD_Current, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.LeaveRemaining, DayFont, StrStift, rectX, rectY + 15)
            rectX += 70

            g.DrawString(My.Resources.WORD_Expired, DayFont, StrStift, rectX, rectY)
            g.DrawString(absYear.ExpiredLeave, DayFont, StrStift, rectX, rectY + 15)
            rectX += 70

            g.DrawString(My.Resources.WORD_Sickness, DayFont, StrStift, rectX, rectY)
            Dim sickEntries As New CalendarEntryList

            ' Sickness days are the sum of the work-day lengths of completed sickness entries,
            ' counted whether or not PrintSickness is set.
            For Each entry As CalendarEntry In User.ActualCalendarEntries
                If entry.Type.IsSickness AndAlso entry.IsCompleted Then
                    sickEntries.Add(entry)
                End If
            Next

            Dim sickDays As Decimal
            For Each entry As CalendarEntry In sickEntries
                sickDays += entry.TotalLengthInWorkDays
            Next

            g.DrawString(sickDays, DayFont, StrStift, rectX, rectY + 15)

            'Reset X
            rectX = x
            ' Rule drawn between the labels and the values, across a fixed 850 units.
            g.DrawLine(LinienStift, x, rectY + 13, x + 850, rectY + 13)
        End If

        If _printVacationDateAndHolidays = True Then


            rectY += 40
            g.DrawString(My.Resources.WORD_VacationData, HollyDayFont, StrStift, rectX, rectY)
            rectY += 20
            ' The vacation list is wrapped in a box 230 wide that runs down to the bottom margin.
            Dim vacationRect As New RectangleF(rectX, rectY, 230, hs - rectY - yearLayout.TopEdge)

            Dim legendCtr As Integer

            Dim entList As New System.Text.StringBuilder()
            For Each rl As CalendarDateList In rangeList
                legendCtr += 1
                rl.Sort()

                Dim vacName As String = rl(0).Name

                Dim startDate As Date = rl(0).DateValue
                Dim endDate As Date = rl(rl.Count - 1).DateValue

                ' One line per named group, for example three dates named X on 3, 4 and 5 July
                ' give "start - end:  X" with those dates in short form.
                entList.AppendLine(startDate.ToShortDateString & " - " & endDate.ToShortDateString & ":  " & vacName)
            Next

            g.DrawString(entList.ToString, HollyDayFont, StrStift, vacationRect)
            ' Goes back up so the holiday heading lines up with the vacation heading, one column
            ' of 240 to the right.
            rectY -= 20

            rectX += 240
            g.DrawString(My.Resources.WORD_Holidays, HollyDayFont, StrStift, rectX, rectY)
            rectY += 20
            Dim vacationRect2 As New RectangleF(rectX, rectY, 230, hs - rectY - yearLayout.TopEdge)

            Dim maxRects As Integer = 22
            Dim rctCount As Integer

            ' maxRects becomes the smaller of 22 and the holiday count.
            If FerienList.Count < maxRects Then maxRects = FerienList.Count
            Dim entList2 As New System.Text.StringBuilder()
            If Ferien IsNot Nothing Then
                For Each cd As CalendarDate In FerienList
                    ' Only holidays with subtraction value 0 are listed.
                    If cd.VacationSubtractionValue = 0 Then
                        entList2.AppendLine(cd.GetHolidayValue(_startDate.Year).Date & ":  " & cd.Name)
                        rctCount += 1
                        ' When the number of listed holidays reaches maxRects, the later sections
                        ' move 150 further right.
                        If rctCount = maxRects Then rectX += 150


                    End If
                Next

                g.DrawString(entList2.ToString, HollyDayFont, StrStift, vacationRect2)
            End If

            rectX += 200
        Else
            rectY += 40
            ' With no vacation and holiday columns, the legend still moves 600 to the right.
            rectX += 300
            rectX += 300
        End If

        If _printLegend = True Then
            ' The legend is placed 90 below the grid whatever the leave table used, and its rows
            ' step down by (2 * 30) / 3 = 20.
            rectY = y + 90
            GetCurrentAbsTypes()
            g.DrawString(My.Resources.WORD_Legend, HollyDayFont, StrStift, rectX, rectY)
            rectY += 20
            For Each cet As CalendarEntryType In _absTypeList
                Dim heightHalf As Single = yearLayout.MonthCellHeight / 2
                Dim legendColor As New SolidBrush(Color.FromArgb(cet.ForeColor))

                g.FillRectangle(New SolidBrush(Color.FromArgb(cet.BackColor)), rectX - 2, rectY - 2, 250, heightHalf)
                g.DrawString(cet.AbsName.Substring(0, 2) & " - " & cet.AbsName, DayFont, legendColor, rectX, rectY)
                rectY += (2 * Cellhöhe) / 3
            Next
        End If

        x = yearLayout.LeftEdge
        ' The footer baseline is one caption margin above the bottom of the page's shorter side.
        y = hs - yearLayout.CaptionMargin

        ' Schreiben der Fusszeile
        Dim sf_fuss As New StringFormat()
        sf_fuss.Alignment = StringAlignment.Far
        ' The print date is right-aligned in the right half of the page, and the fixed label on
        ' the left shares its baseline.
        Dim textRect_fußzeile As New RectangleF(vs / 2, y - 6, vs / 2 - yearLayout.LeftEdge, 15)

        g.DrawString("UrlaubsManager 4", FusszeileFont, StrStift, x, (y - 6))
        g.DrawString(My.Resources.WORD_PrintingOn & Date.Now.ToLongDateString, FusszeileFont, StrStift, textRect_fußzeile, sf_fuss)
        g.DrawLine(LinieFusszeile, yearLayout.LeftEdge, y + 6, vs - yearLayout.LeftEdge, y + 6)

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks the top-level lists first, then searches each one's children depth-first; returns
    ''' Nothing when no list has the ID.
    ''' </summary>
    Public Function FindDatelist(ByVal lst As DateListCollection, ByVal id As Integer) As Datelist
        For Each List As Datelist In lst
            If List.DateListID = id Then
                Return List
            End If
        Next

        For Each List As Datelist In lst
            Dim result As Datelist = Nothing
            result = GetSubList(List, id)
            If result IsNot Nothing Then Return result
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the parent itself on a match, otherwise the first matching descendant found
    ''' depth-first, or Nothing.
    ''' </summary>
    Private Function GetSubList(ByVal parent As Datelist, ByVal id As Integer) As Datelist
        If parent.DateListID = id Then
            Return parent
        Else
            For Each List As Datelist In parent.Children
                Dim result As Datelist = Nothing
                If List.DateListID = id Then
                    Return List
                Else
                    result = GetSubList(List, id)
                    If result IsNot Nothing Then Return result
                End If
            Next
            Return Nothing
        End If
    End Function
#End Region

#Region "Private EventHandler"
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim dialogResult As DialogResult
        Dim prtDialog As New PrintDialog


        dialogResult = prtDialog.ShowDialog()

        If Not dialogResult = Windows.Forms.DialogResult.Cancel Then
            ' A new landscape document with the chosen printer settings; the WithEvents variable
            ' wires its PrintPage to the same drawing routine.
            myPrintDocument = New System.Drawing.Printing.PrintDocument

            myPrintDocument.PrinterSettings = prtDialog.PrinterSettings
            myPrintDocument.DefaultPageSettings.Landscape = True

            myPrintDocument.Print()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
#End Region

#Region "Public Properties"

    Public Property User() As AbsenceUser
        Get
            Return _usr
        End Get
        Set(ByVal value As AbsenceUser)
            ' Only the ID of the value passed in is used, to reload the user with full details for
            ' _startDate to _endDate, so set StartDate and EndDate before User.
            _usr = value
            _usr = Program.UM4.GetUserWithFullCalculationDetailsEx(_usr.ID, _startDate, _endDate, True)
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            ' Has no effect on a user loaded earlier; the User setter reads this value.
            _startDate = value
        End Set
    End Property
    Public Property EndDate() As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
        End Set
    End Property

    Public Property IgnoreApplications() As Boolean
        Get
            Return _ignoreApplications
        End Get
        Set(ByVal value As Boolean)
            _ignoreApplications = value
        End Set
    End Property

    Public Property PrintSickness() As Boolean
        Get
            Return _printSickness
        End Get
        Set(ByVal value As Boolean)
            _printSickness = value
        End Set
    End Property

    Public Property PrintVacationDateAndHolidays() As Boolean
        Get
            Return _printVacationDateAndHolidays
        End Get
        Set(ByVal value As Boolean)
            _printVacationDateAndHolidays = value
        End Set
    End Property

    Public Property PrintLegend() As Boolean
        Get
            Return _printLegend
        End Get
        Set(ByVal value As Boolean)
            _printLegend = value
        End Set
    End Property

    Public Property PrintLeaveTable() As Boolean
        Get
            Return _printLeaveTable
        End Get
        Set(ByVal value As Boolean)
            _printLeaveTable = value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property

    Public Property FreeDaysColor() As Color
        Get
            Return _freeDaysColor
        End Get
        Set(ByVal value As Color)
            _freeDaysColor = value
            ' Keeps the hatch style and the foreground and only swaps the background color of the
            ' free-day fill.
            FreieTage = New Drawing2D.HatchBrush(FreieTage.HatchStyle, FreieTage.ForegroundColor, _freeDaysColor)
        End Set
    End Property

    Public Property WorkDaysColor() As Color
        Get
            Return _workDaysColor
        End Get
        Set(ByVal value As Color)
            _workDaysColor = value
            ' Replaces the work-day fill, which starts out transparent, with a solid brush of the
            ' new color.
            ArbeitsTage = New SolidBrush(_workDaysColor)
        End Set
    End Property

#End Region
End Class
