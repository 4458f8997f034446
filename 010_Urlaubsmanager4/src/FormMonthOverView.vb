' Renders a multi-month absence calendar for a list of users, both into a print preview and to a
' printer. Each page shows a caption, month and day header rows, and one row per user with
' working-day shading, absences, substitute and project bars, optional leave-balance and
' personal-number columns, a legend and a footer. DialogDarstellen attaches a landscape
' PrintDocument to the preview control and shows the form modally, while btnPrint sends a fresh
' document to the chosen printer. The PrintPage handler runs once per page and keeps its paging
' state in fields (seitenzaehler, userStartIndex, zaehlerStartIndex, anzahlProSeite, seit), so
' that state has to be reset before a new run, as btnPrint does. Year, Month, EndMonth and
' LocUserList must be set before the first page is drawn, since the date range and the rows are
' built from them.
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement

Public Class FormMonthOverView

#Region "Fields"
    Private _startDate As DateTime = New Date(Now.Year, 1, 1)
    Private _endDate As DateTime = New Date(Now.Year, 12, 31, 23, 59, 59)
    ''' <summary>
    ''' -1 marks "not set yet"; recalculateWidth only rescales the cells once both _month and
    ''' _endmonth differ from -1.
    ''' </summary>
    Private _month As Integer = -1
    Private _year As Integer = -1
    ''' <summary>
    ''' Filled by GetCurrentAbsTypes on every page; it feeds the page-count estimate and the legend
    ''' on the last page.
    ''' </summary>
    Private _absTypeList As New List(Of CalendarEntryType)
    Private _locUserList As New List(Of AbsenceUser)
    Private _dateList As New Datelist

#Region "PageSetup"
    ''' <summary>
    ''' WithEvents makes the Handles clause on myPrintDocument_PrintPage follow the variable, so
    ''' assigning a new PrintDocument in DialogDarstellen or btnPrint rewires the PrintPage handler
    ''' to it.
    ''' </summary>
    Private WithEvents myPrintDocument As New Printing.PrintDocument
    Dim Myfont As New Font("Calibri", 8)
    Dim DayFont As New Font("Calibri", 8)
    Dim UserName As New Font("Calibri", 12)
    Dim FusszeileFont As New Font("Calibri", 7)
    Dim Stift As New Pen(Color.Blue, 1)
    Dim LinieFusszeile As New Pen(Color.Blue, 1)
    Dim StrStift As Brush = Brushes.Black
    Dim CellBackcolor As Brush = Brushes.WhiteSmoke
    ''' <summary>
    ''' Hatch for days that are not worked: weekend cells in the day header, and per user the days
    ''' missing from WorkDays or counted as holidays. FreeDaysColor rebuilds it with a new
    ''' background color.
    ''' </summary>
    Dim FreieTage As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent10, Color.Silver, Color.LemonChiffon)
    Dim ArbeitsTage As Brush = Brushes.Transparent
    ''' <summary>
    ''' x and y are the running drawing position, shared by all drawing steps of PrintPage and reset
    ''' before each block.
    ''' </summary>
    Dim x As Single = 0.0!
    Dim y As Single = 0.0!
    ''' <summary>
    ''' Expected total page count, recomputed on every page; printing stops when seitenzaehler
    ''' reaches it.
    ''' </summary>
    Dim seit As Single = 1.0!
    ''' <summary>
    ''' Number of day columns across the whole range, e.g. March to April gives 31 + 30 = 61.
    ''' </summary>
    Dim zaehlerHeader As Integer
    ''' <summary>
    ''' Users per page; both values are overwritten from the page height by CalculateAnzahlProSeite
    ''' on every page.
    ''' </summary>
    Dim anzahlProVollSeite As Integer = 32
    Dim anzahlProSeite As Integer = 32
    ''' <summary>
    ''' 1-based index of the first user whose calendar row goes on the next page.
    ''' </summary>
    Dim userStartIndex As Integer = 1
    Private seitenzaehler As Integer = 0
    ''' <summary>
    ''' 1-based index of the first user for the side columns (balances, personal number, name); it
    ''' is set to userStartIndex at the end of each page so both parts stay on the same users.
    ''' </summary>
    Dim zaehlerStartIndex As Integer = 1
    Dim cellhoehe As Integer = 20
    Dim stdcellbreite As Integer = 25
    Dim cellbreite As Integer = 25


#End Region

    Private _ignoreApplications As Boolean = False
    Private _printSickness As Boolean = False
    Private _printVacationDateAndHolidays As Boolean = False
    Private _printLegend As Boolean = False
    Private _printLeaveTable As Boolean = False
    Private _caption As String = String.Empty
    Private _groupByOrgUnit As Boolean = False
    Private _showHolidays As Boolean = False
    Private _printProjects As Boolean = False
    Private _startLeaveColumn As Boolean = False
    Private _endLeaveColumn As Boolean = False
    Private _printDateBars As Boolean = False
    Private _skipUserWithoutData As Boolean = False
    Private _printSubstitutes As Boolean = False
    Private _plain As Boolean = False
    Private _displayPersonalNumber As Boolean = False
    Private _endmonth As Integer = -1

    Private _freeDaysColor As Color = Color.LemonChiffon
    Private _workDaysColor As Color = Color.Transparent
#End Region

    ''' <summary>
    ''' The result is always Abort, whatever happened in the dialog. The preview control renders
    ''' through the PrintPage handler.
    ''' </summary>
    Public Function DialogDarstellen() As DialogResult
        myPrintDocument = New Printing.PrintDocument
        myPrintDocument.DefaultPageSettings.Landscape = True
        Me.PrintPreviewControl.Document = myPrintDocument
        Me.ShowDialog()
        Return Windows.Forms.DialogResult.Abort
    End Function

    ''' <summary>
    ''' Collects the distinct absence types of all entries that overlap the range from the first day
    ''' of _month to the last day of _endmonth, whatever their status. Duplicates are removed with
    ''' CalendarEntryTypeComparer, and sickness types are dropped unless PrintSickness is set.
    ''' </summary>
    Private Sub GetCurrentAbsTypes()
        Dim firstDay As New DateTime(_year, _month, 1)
        ' The upper bound is midnight at the start of the last day of _endmonth, and the overlap
        ' test compares entry start against that instant.
        Dim lastDay As New DateTime(_year, _endmonth, System.DateTime.DaysInMonth(_year, _endmonth))

        Me._absTypeList.Clear()

        Me._absTypeList = (From usr In _locUserList From ce In usr.ActualCalendarEntries Where ce.EntryStart <= lastDay AndAlso ce.EntryEnd >= firstDay Select ce.Type).Distinct(New CalendarEntryTypeComparer).Where(Function(cet) PrintSickness OrElse cet.IsSickness = False).ToList
    End Sub

    ''' <summary>
    ''' Draws one page. It lays out the columns from the page width, fits as many user rows as the
    ''' height allows, and draws header rows, user rows starting at userStartIndex, the side
    ''' columns, the legend on the last page, and the footer. Rows left over are left for the next
    ''' call through userStartIndex and zaehlerStartIndex.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage
        Dim printableArea As RectangleF = myPrintDocument.DefaultPageSettings.PrintableArea
        ' Mono reports no printable area: the page's bounds stand for it there.
        If printableArea.IsEmpty Then printableArea = e.PageBounds
        ' The larger side is taken as width and the smaller as height, so the layout is landscape
        ' whichever way the printable area is reported.
        Dim Seitenbreite As Single = Math.Max(printableArea.Height, printableArea.Width)
        Dim Seitenhoehe As Single = Math.Min(printableArea.Height, printableArea.Width)
        Me.Cursor = Cursors.WaitCursor
        ' Lets the window process pending messages so the wait cursor shows before the drawing
        ' work starts.
        Application.DoEvents()

        Dim Formatierungsanpassung As Decimal = 0.0

        Dim g As Graphics = e.Graphics

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim weekEndForeColor As Color
        Dim weekEndBackColor As Color

        weekEndBackColor = Color.LightGray
        weekEndForeColor = Color.Silver
        weekEndBackColor = Color.FromArgb(128, weekEndBackColor)
        weekEndForeColor = Color.FromArgb(200, weekEndForeColor)
        Dim weekEndBrush As Drawing2D.HatchBrush

        ' Semi-transparent diagonal hatch; it is used only to fill the substitute bars further
        ' down.
        weekEndBrush = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.LightUpwardDiagonal, weekEndForeColor, weekEndBackColor)

        ' Counts pages in this run; it is printed in the footer and compared with seit to end
        ' printing.
        Me.seitenzaehler += 1

        If Me.GroupByOrgUnit Then
            ' Rows grow to 32 so the group layout can place the name at y+1 and the org unit at
            ' y+14, and the balances at y+9. The field keeps this value after the page.
            Me.cellhoehe = 32
        End If

        ' The layout object is rebuilt on every page. The optional columns are switched off below
        ' before any of its widths or edges are read.
        Dim layoutValues As New MonthCalendarLayoutValues(cellbreite, cellhoehe, 1, 1)

        If Not StartLeaveColumn Then
            layoutValues.HasMonthStart = False
        End If

        If Not DisplayPersonalNumber Then
            layoutValues.HasPersonalNumber = False
        End If

        If Not EndLeaveColumn Then
            layoutValues.HasMonthEnd = False
        End If

        If Not PrintDateBars Then
            layoutValues.HasDatebar = False
        End If

        ' omDate is the date of the day column being drawn; it is reset to the first day of the
        ' range before every pass over the columns.
        Dim omDate As New DateTime(_year, _month, 1)

        Me.zaehlerHeader = 0

        For j As Integer = _month To _endmonth
            Me.zaehlerHeader += System.DateTime.DaysInMonth(_year, j)
        Next

        ' Day cell width is the page width, minus twice the left edge and the fixed columns,
        ' shared among all days and rounded down. For example, with a width of 1100, fixed parts
        ' of 240 and 61 days: 860 / 61 = 14.09, giving 14.
        Dim maxDayCellWidth As Integer = CInt(Math.Floor((Seitenbreite - 2 * layoutValues.LeftEdge - layoutValues.WidthMonthStart - layoutValues.WidthMonthEnd - layoutValues.WidthPersonalNumber - layoutValues.WidthUserName) / Me.zaehlerHeader))
        layoutValues.MonthCellWidth = maxDayCellWidth

        'Der Bereich, den der Abwesenheitskalender einnimmt, und wie viel Platz die drei Kopf- und Fußzeilen + Padding einnehmen, muss untereinander angepasst werden.
        'Da sich der Zellen der Planungstabelle mit ihrer Höhe jeweils nur an einer Zahl orientiert, muss erst herausgefunden werden, wie oft diese Zahl 
        'in den Bereich des Abwesenheitskalenders passt, das aber nur, wenn das ganze Feld auf eine A4 Seite passt.
        CalculateAnzahlProSeite(layoutValues.MonthCellHeight, Seitenhoehe, layoutValues.EntryCalendarTopEdge + 1.5F * layoutValues.CaptionMargin)

        x = layoutValues.LeftEdge
        ' The date bar sits directly under the month and day label rows.
        y = layoutValues.TopEdge + layoutValues.HeightDayLabels + layoutValues.HeightMonthLabels

        ' The date bar shows the named dates of _dateList. Consecutive list items with the same
        ' name form one run that is widened cell by cell and painted once, when the run ends. A
        ' run ends when the next list item has another name, when the list ends, or at the last
        ' day of the range.
        If PrintDateBars Then
            'Name der Datumsliste malen
            Using dateListBack As New SolidBrush(Color.FromArgb(_dateList.BackColor))
                g.FillRectangle(dateListBack, x, y, layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart + layoutValues.WidthUserName, layoutValues.HeightDatebar)
            End Using
            g.DrawRectangle(Stift, x, y, layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart + layoutValues.WidthUserName, layoutValues.HeightDatebar)
            g.DrawString(_dateList.DateListName, Myfont, StrStift, x + 4, y + 4)

            x = layoutValues.EntryCalendarLeftEdge
            ' Empty box in the end-balance column position, so the date bar spans the full table
            ' width.
            g.DrawRectangle(Stift, x + layoutValues.MonthCellWidth * zaehlerHeader, y, layoutValues.WidthMonthEnd, layoutValues.HeightDatebar)
            'Datumsliste malen
            'Namen durchgehen und eingeben
            Dim aktDienstplanName As String = String.Empty
            Dim drawposx As Single = 0
            Dim drawposy As Single = 0
            Dim kaesten As Rectangle

            For i As Integer = 1 To zaehlerHeader
                g.DrawRectangle(Stift, x, y, CInt(layoutValues.MonthCellWidth), layoutValues.HeightDatebar)
                Dim allDates = _dateList.GetAllDates
                For Each eintrag As CalendarDate In allDates
                    Dim m_Collor As Color

                    m_Collor = Color.FromArgb(_dateList.BackColor)
                    ' Alpha 200 lets the grid lines show through the run fill.
                    m_Collor = Color.FromArgb(200, m_Collor)

                    If eintrag.DateValue = omDate Then
                        ' A name different from the current run starts a new run box at this cell.
                        If aktDienstplanName <> eintrag.Name Then
                            kaesten = New Rectangle(CInt(x), CInt(y), layoutValues.MonthCellWidth, layoutValues.HeightDatebar)

                            drawposx = x
                            drawposy = y + 3
                            aktDienstplanName = eintrag.Name

                            ' A run that starts on the last printed day gets a single cell, so
                            ' only the first three characters of the name are written.
                            If eintrag.DateValue = New Date(_year, _endmonth, System.DateTime.DaysInMonth(_year, _endmonth)) Then
                                Using dateBrush As New SolidBrush(m_Collor)
                                    g.FillRectangle(dateBrush, kaesten)
                                End Using
                                g.DrawString(eintrag.Name.Substring(0, Math.Min(3, eintrag.Name.Length)), Myfont, StrStift, drawposx, drawposy)
                            ElseIf allDates.IndexOf(eintrag) = allDates.Count - 1 OrElse allDates(allDates.IndexOf(eintrag) + 1).Name <> eintrag.Name Then
                                Using dateBrush As New SolidBrush(m_Collor)
                                    g.FillRectangle(dateBrush, kaesten)
                                End Using
                                g.DrawString(eintrag.Name, Myfont, StrStift, drawposx, drawposy)
                            End If
                        ElseIf aktDienstplanName = eintrag.Name Then
                            ' Same name as the running run: widen the box by one cell before
                            ' deciding whether the run closes here.
                            kaesten.Width += layoutValues.MonthCellWidth
                            If allDates.IndexOf(eintrag) < allDates.Count - 1 Then
                                ' The run closes when the next list item has another name or the
                                ' range ends on this day. The box is filled from the run start and
                                ' the name is written at drawposx.
                                If allDates(allDates.IndexOf(eintrag) + 1).Name <> eintrag.Name OrElse eintrag.DateValue = New Date(_year, _endmonth, System.DateTime.DaysInMonth(_year, _endmonth)) Then
                                    Using dateBrush As New SolidBrush(m_Collor)
                                        g.FillRectangle(dateBrush, kaesten)
                                    End Using
                                    g.DrawString(eintrag.Name, Myfont, StrStift, drawposx, drawposy)

                                End If
                            Else
                                Using dateBrush As New SolidBrush(m_Collor)
                                    g.FillRectangle(dateBrush, kaesten)
                                End Using
                                g.DrawString(eintrag.Name, Myfont, StrStift, drawposx, drawposy)
                            End If
                        End If
                    End If
                Next

                omDate = omDate.AddDays(1)
                x += layoutValues.MonthCellWidth
            Next
            x = layoutValues.LeftEdge
            omDate = New Date(_year, _month, 1)
        End If

        ' Full pages of users and the remainder decide how many pages the run needs. The legend
        ' either fits below the last rows or needs a page of its own.
        Dim gesamtseitenAnzahl As Single = CSng(Math.Floor(Me._locUserList.Count / anzahlProSeite))

        ' Integer Mod: an anzahlProSeite of zero would throw DivideByZeroException here.
        Dim restAnzahl As Single = _locUserList.Count Mod anzahlProSeite

        If restAnzahl = 0 Then
            Me.GetCurrentAbsTypes()
            ' No remainder: the last full page has no room left, so one extra page is counted for
            ' the legend. Example: 52 users at 26 per page gives 2 + 1 = 3 pages, and page 3 draws
            ' no rows, only the legend.
            Me.seit = gesamtseitenAnzahl + 1
        Else
            Me.GetCurrentAbsTypes()
            ' Height left under the remainder rows. The legend needs 20 per type, matching its
            ' line step further down. Example: 30 users at 26 per page leave 4 rows on page 2, and
            ' seit is 2 if the types fit below them, otherwise 3.
            Dim tableHeight As Single = Seitenhoehe - layoutValues.EntryCalendarTopEdge - restAnzahl * layoutValues.MonthCellHeight - 1.5F * layoutValues.CaptionMargin
            If tableHeight > Me._absTypeList.Count * 20 Then
                Me.seit = gesamtseitenAnzahl + 1
            Else
                Me.seit = gesamtseitenAnzahl + 2
            End If
        End If


        x = layoutValues.LeftEdge
        y = layoutValues.CaptionMargin

        ' Title line: the caption, or the resource word if no caption is set, followed by one
        ' month name or a "from - to" month range and the year. Month names follow the current
        ' culture.
        If _caption <> String.Empty Then
            If _endmonth = _month Then
                g.DrawString(_caption & ": " & omDate.ToString("MMMM") & " " & Me._year, Me.UserName, Me.StrStift, x, y)
            Else
                g.DrawString(_caption & ": " & omDate.ToString("MMMM") & " - " & New Date(_year, _endmonth, 1).ToString("MMMM") & " " & Me._year, Me.UserName, Me.StrStift, x, y)
            End If
        Else
            If _endmonth = _month Then
                g.DrawString(My.Resources.WORD_MonthOverView & ": " & omDate.ToString("MMMM") & " " & Me._year, Me.UserName, Me.StrStift, x, y)
            Else
                g.DrawString(My.Resources.WORD_MonthOverView & ": " & omDate.ToString("MMMM") & " - " & New Date(_year, _endmonth, 1).ToString("MMMM") & " " & Me._year, Me.UserName, Me.StrStift, x, y)
            End If
        End If


        x = layoutValues.EntryCalendarLeftEdge
        y = layoutValues.TopEdge

        'MONATE
        For i As Integer = _month To _endmonth

            ' Each month label spans all of its day cells, e.g. 31 days × 14 = 434.
            Dim monatCellWidth As Integer = System.DateTime.DaysInMonth(_year, i) * layoutValues.MonthCellWidth
            g.FillRectangle(CellBackcolor, x, y, monatCellWidth, layoutValues.HeightMonthLabels)
            g.DrawRectangle(Stift, x, y, monatCellWidth, layoutValues.HeightMonthLabels)
            g.DrawString(New Date(_year, i, 1).ToString("MMMM"), Me.Myfont, Me.StrStift, x + 1, y + 2)
            x += monatCellWidth
        Next

        x = layoutValues.LeftEdge
        y = layoutValues.TopEdge + layoutValues.HeightMonthLabels

        ' The left columns run in this order: month-start balance, personal number, employee name.
        ' Each x offset is the sum of the widths to its left.
        If StartLeaveColumn Then
            'BeginnSpalte Kopf
            g.FillRectangle(Me.CellBackcolor, x, y, layoutValues.WidthMonthStart, layoutValues.HeightDayLabels)
            g.DrawRectangle(Me.Stift, x, y, layoutValues.WidthMonthStart, layoutValues.HeightDayLabels)
            g.DrawString(My.Resources.WORD_Mont, Me.Myfont, Me.StrStift, x + 1, y + 1)
            g.DrawString(My.Resources.WORD_Start, Me.Myfont, Me.StrStift, x + 1, y + layoutValues.HeightDayLabels / 2 + 1)
        End If

        If DisplayPersonalNumber Then
            'personalnummer Spalte Kopf
            g.FillRectangle(Me.CellBackcolor, x + layoutValues.WidthMonthStart, y, layoutValues.WidthPersonalNumber, layoutValues.HeightDayLabels)
            g.DrawRectangle(Me.Stift, x + layoutValues.WidthMonthStart, y, layoutValues.WidthPersonalNumber, layoutValues.HeightDayLabels)
            g.DrawString(My.Resources.WORD_Personal, Me.Myfont, Me.StrStift, x + layoutValues.WidthMonthStart + 1, y + 1)
            g.DrawString(My.Resources.WORD_Number, Me.Myfont, Me.StrStift, x + layoutValues.WidthMonthStart + 1, y + layoutValues.HeightDayLabels / 2 + 1)
        End If
        'Vorname,Nachname Spalte
        g.FillRectangle(Me.CellBackcolor, x + layoutValues.WidthMonthStart + layoutValues.WidthPersonalNumber, y, layoutValues.WidthUserName, layoutValues.HeightDayLabels)
        g.DrawRectangle(Me.Stift, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart, y, layoutValues.WidthUserName, layoutValues.HeightDayLabels)
        g.DrawString(My.Resources.WORD_Employee, Me.Myfont, Me.StrStift, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart + 16, y + layoutValues.HeightDayLabels / 3 + 1)
        x = layoutValues.EntryCalendarLeftEdge

        For i As Integer = 1 To zaehlerHeader
            ' The header marks Saturday and Sunday. The user rows further down use each user's own
            ' WorkDays instead.
            If omDate.DayOfWeek = DayOfWeek.Saturday Or omDate.DayOfWeek = DayOfWeek.Sunday Then
                g.FillRectangle(FreieTage, x, y, layoutValues.MonthCellWidth, layoutValues.HeightDayLabels)
            Else
                g.FillRectangle(CellBackcolor, x, y, layoutValues.MonthCellWidth, layoutValues.HeightDayLabels)
            End If

            g.DrawRectangle(Stift, x, y, layoutValues.MonthCellWidth, layoutValues.HeightDayLabels)
            'Schrift-Rotation als Datentype für die Monate-Laberln
            Dim rotescFont As New Font("Calibri", Math.Max(1, 8 - (_endmonth - _month)))
            If _month = _endmonth Then
                g.DrawString(omDate.ToString("ddd"), Myfont, Me.StrStift, x - 1, y)
            Else
                g.DrawString(omDate.ToString("ddd"), rotescFont, Me.StrStift, x - 2, y, New StringFormat(StringFormatFlags.DirectionVertical))
            End If

            Dim dayOfMonth As Integer = i

            For j As Integer = _month To _endmonth
                If dayOfMonth <= DateTime.DaysInMonth(_year, j) Then
                    j = _endmonth + 1
                Else
                    dayOfMonth -= DateTime.DaysInMonth(_year, j)
                End If
            Next

            If _month = _endmonth Then
                g.DrawString(omDate.Day.ToString("00"), Myfont, Me.StrStift, x, y + layoutValues.HeightDayLabels / 2)
            Else
                g.DrawString(omDate.Day.ToString("00"), rotescFont, Me.StrStift, x - 2, y + layoutValues.HeightDayLabels / 2, New StringFormat(StringFormatFlags.DirectionVertical))
            End If



            omDate = omDate.AddDays(1)
            x += layoutValues.MonthCellWidth
        Next

        x = layoutValues.EntryCalendarLeftEdge

        ' The end-balance header sits right after the last day column, at zaehlerHeader × cell
        ' width from the calendar's left edge.
        If EndLeaveColumn Then
            'EndeSpalte Kopf
            g.FillRectangle(Me.CellBackcolor, x + zaehlerHeader * layoutValues.MonthCellWidth, y, layoutValues.WidthMonthEnd, layoutValues.HeightDayLabels)
            g.DrawRectangle(Me.Stift, x + zaehlerHeader * layoutValues.MonthCellWidth, y, layoutValues.WidthMonthEnd, layoutValues.HeightDayLabels)
            g.DrawString(My.Resources.WORD_Mont, Me.Myfont, Me.StrStift, x + zaehlerHeader * layoutValues.MonthCellWidth + 1, y + 1)
            g.DrawString(My.Resources.WORD_End, Me.Myfont, Me.StrStift, x + zaehlerHeader * layoutValues.MonthCellWidth + 1, y + layoutValues.HeightDayLabels / 2 + 1)
        End If

        y = layoutValues.EntryCalendarTopEdge
        omDate = New DateTime(_year, _month, 1)

        ' Users are stored 0-based but counted 1-based here, so row i shows _locUserList(i - 1).
        ' The loop begins where the previous page stopped.
        For i As Integer = userStartIndex To _locUserList.Count
            Dim akUser As AbsenceUser = DirectCast(_locUserList(i - 1), AbsenceUser)

            ' Region holidays are fetched only when the user's list is empty.
            If Not akUser.ActualRegionHolidays.Any Then
                akUser.ActualRegionHolidays.AddRange(UM4.GetHolidayListOfUser(akUser))
            End If

            ' First pass: the cell grid of this user's row.
            For j As Integer = 1 To zaehlerHeader
                g.DrawRectangle(Me.Stift, x, y, layoutValues.MonthCellWidth, layoutValues.MonthCellHeight)
                omDate = omDate.AddDays(1)
                x += layoutValues.MonthCellWidth
            Next

            x = layoutValues.EntryCalendarLeftEdge
            omDate = New DateTime(_year, _month, 1)

            ' Second pass: background shading, inset by one pixel so the grid lines stay visible.
            For j As Integer = 1 To zaehlerHeader
                If akUser.WorkDays.WeekDays.Contains(omDate.DayOfWeek) = False Then
                    g.FillRectangle(FreieTage, x + 1, y + 1, layoutValues.MonthCellWidth - 2, layoutValues.MonthCellHeight - 2)
                Else
                    If _showHolidays Then
                        ' The smallest VacationSubtractionValue among the holidays that fall on
                        ' this date in its year, or 1 when there is none. A value of 0 (full
                        ' holiday) or 0.5 (half holiday) gets the free-day hatch; for example, no
                        ' holiday gives 1 and the work-day brush.
                        Dim holidayValue As Decimal = akUser.ActualRegionHolidays.Where(Function(calDate) calDate.GetHolidayValue(omDate.Year) = omDate).Select(Function(calDate) calDate.VacationSubtractionValue).DefaultIfEmpty(1).Min
                        If holidayValue = 0 OrElse holidayValue = 0.5 Then
                            g.FillRectangle(FreieTage, x + 1, y + 1, layoutValues.MonthCellWidth - 2, layoutValues.MonthCellHeight - 2)
                        Else
                            g.FillRectangle(ArbeitsTage, x + 1, y + 1, layoutValues.MonthCellWidth - 2, layoutValues.MonthCellHeight - 2)
                        End If
                    Else
                        g.FillRectangle(ArbeitsTage, x + 1, y + 1, layoutValues.MonthCellWidth - 2, layoutValues.MonthCellHeight - 2)
                    End If
                End If

                omDate = omDate.AddDays(1)
                x += layoutValues.MonthCellWidth
            Next

            x = layoutValues.EntryCalendarLeftEdge
            omDate = New DateTime(_year, _month, 1)

            ' Third pass: days before EntryDate or after RetirementDate get a grey horizontal
            ' hatch over the shading.
            For j As Integer = 1 To zaehlerHeader
                If omDate < akUser.EntryDate OrElse omDate > akUser.RetirementDate Then
                    Using ausserDienst As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DarkHorizontal, Color.Gray, Color.Transparent)
                        g.FillRectangle(ausserDienst, x + 1, y + 1, layoutValues.MonthCellWidth - 2, layoutValues.MonthCellHeight - 2)
                    End Using
                End If
                omDate = omDate.AddDays(1)
                x += layoutValues.MonthCellWidth
            Next

            x = layoutValues.EntryCalendarLeftEdge
            omDate = New DateTime(_year, _month, 1)

            ' Plain leaves out absences, substitutes, the end-balance numbers and the legend,
            ' keeping only the grid, shading and names.
            If Not Plain Then
                Dim von As New Date(_year, _month, 1, 0, 0, 0)
                Dim bis As New Date(_year, _endmonth, System.DateTime.DaysInMonth(_year, _endmonth))

                For Each AktuellerEntry As CalendarEntry In akUser.ActualCalendarEntries

                    ' Filters: sickness only if PrintSickness is set; the pending statuses
                    ' APPLICATION, DEPUTYAPPROVAL, PARTIALAPPROVAL and PLAN are skipped when
                    ' _ignoreApplications is set; cancelled, deleted and disapproved entries are
                    ' always skipped.
                    If Me.PrintSickness OrElse Not AktuellerEntry.Type.IsSickness Then
                        If Not Me._ignoreApplications OrElse (AktuellerEntry.ActualStatus <> "APPLICATION" AndAlso AktuellerEntry.ActualStatus <> "DEPUTYAPPROVAL" AndAlso AktuellerEntry.ActualStatus <> "PARTIALAPPROVAL" AndAlso AktuellerEntry.ActualStatus <> "PLAN") Then
                            If AktuellerEntry.ActualStatus <> "CANCELATION" AndAlso AktuellerEntry.ActualStatus <> "CANCELAPPLICATION" AndAlso AktuellerEntry.ActualStatus <> "DELETION" AndAlso AktuellerEntry.ActualStatus <> "DISAPPROVAL" Then
                                ' Overlap test: the start lies in the range, the end lies in the
                                ' range, or the entry covers the whole range.
                                If ((AktuellerEntry.EntryStart >= von) And (AktuellerEntry.EntryStart <= bis)) OrElse ((AktuellerEntry.EntryEnd >= von) And (AktuellerEntry.EntryEnd <= bis)) OrElse ((AktuellerEntry.EntryStart <= von) And (AktuellerEntry.EntryEnd >= bis)) Then
                                    omDate = New Date(_year, _month, 1)
                                    Dim kasten As New Rectangle
                                    Dim lposy As Single = 0
                                    Dim lposx As Single = 0
                                    Dim cellbreitedurch2 As Integer = layoutValues.MonthCellWidth \ 2
                                    Dim m_Color As Color

                                    m_Color = Color.FromArgb(AktuellerEntry.Type.BackColor)

                                    Dim fontColor As Color = Color.FromArgb(AktuellerEntry.Type.ForeColor)
                                    Dim semiTransColor As Color

                                    semiTransColor = Color.Silver
                                    ' Alpha 128 makes the type color half transparent, so the
                                    ' shading below stays visible.
                                    m_Color = Color.FromArgb(128, m_Color)
                                    semiTransColor = Color.FromArgb(200, semiTransColor)

                                    lposy = y


                                    Dim Start As Single = x
                                    ' Left edge = range start + (days since range start) cells.
                                    ' Example: start on March 5 with a range from March 1 gives
                                    ' Days 4, so (4 + 1) × w - w = 4w. Entries that start earlier
                                    ' get a negative offset, which is corrected below.
                                    lposx = Start + ((AktuellerEntry.EntryStart.Subtract(omDate).Days + 1) * layoutValues.MonthCellWidth) - layoutValues.MonthCellWidth
                                    kasten.Height = layoutValues.MonthCellHeight
                                    kasten.Width = CInt(AktuellerEntry.TotalLengthInDays * layoutValues.MonthCellWidth)
                                    kasten.Y = CInt(lposy)
                                    kasten.X = CInt(lposx)

                                    ' Pending entries are drawn in semi-transparent silver instead
                                    ' of the type color, which sets them apart from approved ones.
                                    If AktuellerEntry.ActualStatus = "APPLICATION" OrElse AktuellerEntry.ActualStatus = "DEPUTYAPPROVAL" OrElse AktuellerEntry.ActualStatus = "PARTIALAPPROVAL" OrElse AktuellerEntry.ActualStatus = "PLAN" Then
                                        m_Color = semiTransColor
                                    End If

                                    ' Half-day entries use half a cell. With w = 14, half is 7:
                                    ' MORNING covers the left 6 px, AFTERNOON the right 7 px
                                    ' starting at x + 7.
                                    If AktuellerEntry.EntryDayTime.ID = "MORNING" Then
                                        kasten.Width = cellbreitedurch2 - 1
                                    End If

                                    If AktuellerEntry.EntryDayTime.ID = "AFTERNOON" Then
                                        kasten.Width = cellbreitedurch2
                                        kasten.X += cellbreitedurch2
                                    End If

                                    ' Clipping to the range. An entry covering the whole range
                                    ' fills all days, e.g. March 1 to April 30 gives 60 + 1 = 61
                                    ' cells. One that ends after bis loses its days past bis. One
                                    ' that starts before von begins at the range start with (end -
                                    ' von).Days + 1 cells, e.g. February 25 to March 3 gives 3
                                    ' cells.
                                    If AktuellerEntry.EntryEnd >= bis AndAlso AktuellerEntry.EntryStart <= von Then
                                        kasten.X = CInt(x)
                                        kasten.Width = CInt((((bis - von).TotalDays) + 1) * layoutValues.MonthCellWidth)
                                    Else
                                        If AktuellerEntry.EntryEnd > bis Then
                                            kasten.Width -= (AktuellerEntry.EntryEnd - bis).Days * layoutValues.MonthCellWidth
                                        ElseIf AktuellerEntry.EntryStart < von Then
                                            Dim nachherEntryStart As Integer = (AktuellerEntry.EntryEnd - von).Days + 1
                                            kasten.X = CInt(x)
                                            kasten.Width = nachherEntryStart * layoutValues.MonthCellWidth
                                        End If
                                    End If

                                    Using entryBrush As New SolidBrush(m_Color)
                                        g.FillRectangle(entryBrush, kasten)
                                    End Using

                                    ' Text placement depends on row height. Rows taller than 20
                                    ' move the text box 8 down and shrink it by 8 (32 → 24 high at
                                    ' +8). Otherwise the box moves down by height - 12, e.g. 8 for
                                    ' 20, 4 for 16.
                                    If layoutValues.MonthCellHeight - 12 > 8 Then
                                        kasten.Height -= 8
                                        kasten.Y += 8
                                    Else
                                        kasten.Y += layoutValues.MonthCellHeight - 12
                                    End If

                                    Using fontBrush As New SolidBrush(fontColor)
                                        ' LineLimit shows only lines that fit completely inside
                                        ' the box.
                                        g.DrawString(AktuellerEntry.Type.AbsName, DayFont, fontBrush, kasten, New StringFormat(StringFormatFlags.LineLimit))
                                    End Using

                                    ' Copies this user's holidays onto the entry's user object
                                    ' when that one has none yet.
                                    If Not AktuellerEntry.User.ActualRegionHolidays.Any Then
                                        AktuellerEntry.User.ActualRegionHolidays.AddRange(akUser.ActualRegionHolidays)
                                    End If

                                    Formatierungsanpassung += AktuellerEntry.TotalChargeValueInDays
                                End If
                            End If
                        End If
                    End If
                Next

                ' Substitute bars: the deputy entries for this single user in the range pass the
                ' same status, sickness and overlap filters and the same clipping as the absences.
                If PrintSubstitutes Then
                    von = New Date(_year, _month, 1)
                    bis = New Date(_year, _endmonth, System.DateTime.DaysInMonth(_year, _endmonth))

                    For Each aktuelleAbsence As CalendarEntry In UM4.GetCalendarEntriesOfDeputies(New List(Of AbsenceUser) From {akUser}, von, bis, True, False, False)
                        If Me.PrintSickness OrElse Not aktuelleAbsence.Type.IsSickness Then
                            If Not Me._ignoreApplications OrElse (aktuelleAbsence.ActualStatus <> "APPLICATION" AndAlso aktuelleAbsence.ActualStatus <> "DEPUTYAPPROVAL" AndAlso aktuelleAbsence.ActualStatus <> "PARTIALAPPROVAL" AndAlso aktuelleAbsence.ActualStatus <> "PLAN") Then
                                If aktuelleAbsence.ActualStatus <> "CANCELATION" AndAlso aktuelleAbsence.ActualStatus <> "CANCELAPPLICATION" AndAlso aktuelleAbsence.ActualStatus <> "DELETION" AndAlso aktuelleAbsence.ActualStatus <> "DISAPPROVAL" Then
                                    If ((aktuelleAbsence.EntryStart >= von) And (aktuelleAbsence.EntryStart <= bis)) OrElse ((aktuelleAbsence.EntryEnd >= von) And (aktuelleAbsence.EntryEnd <= bis)) OrElse ((aktuelleAbsence.EntryStart <= von) And (aktuelleAbsence.EntryEnd >= bis)) Then
                                        omDate = New Date(_year, _month, 1)
                                        Dim kasten As New Rectangle
                                        Dim lposy As Single = 0
                                        Dim lposx As Single = 0
                                        Dim cellbreitedurch2 As Integer = layoutValues.MonthCellWidth \ 2
                                        Dim m_Color As Color

                                        m_Color = Color.FromArgb(aktuelleAbsence.Type.BackColor)

                                        Dim fontColor As Color = Color.FromArgb(aktuelleAbsence.Type.ForeColor)
                                        Dim semiTransColor As Color

                                        semiTransColor = Color.Gray
                                        m_Color = Color.FromArgb(128, m_Color)
                                        semiTransColor = Color.FromArgb(128, semiTransColor)

                                        lposy = y

                                        Dim Start As Single = x
                                        lposx = Start + ((aktuelleAbsence.EntryStart.Subtract(omDate).Days + 1) * layoutValues.MonthCellWidth) - layoutValues.MonthCellWidth
                                        kasten.Height = layoutValues.MonthCellHeight
                                        kasten.Width = CInt(aktuelleAbsence.TotalLengthInDays * layoutValues.MonthCellWidth)
                                        kasten.Y = CInt(lposy)
                                        kasten.X = CInt(lposx)

                                        If aktuelleAbsence.ActualStatus = "APPLICATION" OrElse aktuelleAbsence.ActualStatus = "DEPUTYAPPROVAL" OrElse aktuelleAbsence.ActualStatus = "PARTIALAPPROVAL" OrElse aktuelleAbsence.ActualStatus = "PLAN" Then
                                            m_Color = semiTransColor
                                        End If

                                        If aktuelleAbsence.EntryDayTime.ID = "MORNING" Then
                                            kasten.Width = cellbreitedurch2 - 1
                                        End If

                                        If aktuelleAbsence.EntryDayTime.ID = "AFTERNOON" Then
                                            kasten.Width = cellbreitedurch2
                                            kasten.X += cellbreitedurch2
                                        End If

                                        If aktuelleAbsence.EntryEnd >= bis AndAlso aktuelleAbsence.EntryStart <= von Then
                                            kasten.X = CInt(x)
                                            kasten.Width = CInt((((bis - von).TotalDays) + 1) * layoutValues.MonthCellWidth)
                                        ElseIf aktuelleAbsence.EntryEnd > bis Then
                                            kasten.Width -= (aktuelleAbsence.EntryEnd - bis).Days * layoutValues.MonthCellWidth
                                        ElseIf aktuelleAbsence.EntryStart < von Then
                                            Dim nachherEntryStart As Integer = (aktuelleAbsence.EntryEnd - von).Days + 1
                                            kasten.X = CInt(x)
                                            kasten.Width = nachherEntryStart * layoutValues.MonthCellWidth
                                        End If

                                        ' The bar height is derived from half the day cell width
                                        ' (w = 14 gives 5 px). It is filled with the diagonal
                                        ' hatch, then the "deputy first-name surname" label is
                                        ' written over the full row height, one pixel higher.
                                        kasten.Height = cellbreitedurch2 - 2
                                        g.FillRectangle(weekEndBrush, kasten)
                                        kasten.Height = layoutValues.MonthCellHeight
                                        kasten.Y -= 1

                                        Using fontBrush As New SolidBrush(fontColor)
                                            g.DrawString(My.Resources.WORD_Deputy & " " & aktuelleAbsence.User.FirstName & " " & aktuelleAbsence.User.SurName, DayFont, fontBrush, kasten, New StringFormat(StringFormatFlags.LineLimit))
                                        End Using

                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            ' Project bars: for each of the user's date lists, every date inside the range widens
            ' one box in the upper half of the row. The box starts at the first matching day and
            ' gets one cell per further match. It is painted, with the list name, only when the
            ' list's last date is reached.
            If PrintProjects Then
                x = layoutValues.EntryCalendarLeftEdge
                For Each projectDates As Datelist In UM4.GetUserProjects(akUser)
                    omDate = New Date(_year, _month, 1)
                    'Die Werte initialisieren, da sie innerhalb der foreachs nicht zugewiesen werden können
                    Dim kasten As New Rectangle
                    Dim lposy As Single = 0
                    Dim lposx As Single = 0
                    Dim m_Color As Color
                    Dim semiTransColor As Color

                    m_Color = Color.FromArgb(projectDates.BackColor)
                    semiTransColor = Color.FromArgb(projectDates.BackColor)
                    m_Color = Color.FromArgb(128, m_Color)
                    ' Hatch foreground with alpha 200 over the 128-alpha background, both derived
                    ' from the list's BackColor.
                    semiTransColor = Color.FromArgb(200, m_Color)

                    For k As Integer = 0 To zaehlerHeader - 1
                        omDate = New Date(_year, _month, 1).AddDays(k)

                        For Each eintrag As CalendarDate In DirectCast(projectDates.Dates, List(Of CalendarDate))
                            Dim halfCellHeight As Single
                            halfCellHeight = layoutValues.MonthCellHeight / 2

                            If eintrag.DateValue = omDate Then
                                x = layoutValues.EntryCalendarLeftEdge + layoutValues.MonthCellWidth * k
                                ' An empty Rectangle means no box has been started yet for this
                                ' list.
                                If kasten = New Rectangle Then
                                    kasten = New Rectangle(CInt(x), CInt(y), layoutValues.MonthCellWidth, CInt(halfCellHeight))

                                    lposx = x
                                    lposy = y
                                Else
                                    kasten.Width += layoutValues.MonthCellWidth
                                End If


                                Dim dateListEntriesCount As Integer = DirectCast(projectDates.Dates, List(Of CalendarDate)).IndexOf(eintrag)

                                ' IndexOf finds this date's position; only the final list item
                                ' triggers the fill and the label.
                                If dateListEntriesCount = DirectCast(projectDates.Dates, List(Of CalendarDate)).Count - 1 Then
                                    Using projectBrush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.SmallConfetti, semiTransColor, m_Color)
                                        g.FillRectangle(projectBrush, kasten)
                                    End Using

                                    Dim fontBrush As New SolidBrush(Color.FromArgb(projectDates.ForeColor))
                                    g.DrawString(projectDates.DateListName, DayFont, fontBrush, lposx, lposy - 2)
                                    fontBrush.Dispose()
                                End If
                            End If
                        Next
                    Next
                Next
            End If
            omDate = New DateTime(_year, _month, 1)

            x = layoutValues.EntryCalendarLeftEdge
            y += layoutValues.MonthCellHeight

            ' Page break after every anzahlProSeite users, e.g. at 26 per page, rows 1–26 go on
            ' page 1 and userStartIndex becomes 27. The last user also stops the loop, so later
            ' pages start past the end and draw no rows.
            If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                userStartIndex = i + 1
                e.HasMorePages = True
                omDate = New Date(_year, _month, 1)
                Exit For
            ElseIf i = _locUserList.Count Then
                userStartIndex = i + 1
                e.HasMorePages = True
                omDate = New Date(_year, _month, 1)
                Exit For
            End If
        Next

        ' The side columns walk the same users from zaehlerStartIndex with the same break rule, so
        ' they line up with the calendar rows just drawn.
        x = layoutValues.LeftEdge
        y = layoutValues.EntryCalendarTopEdge

        'Urlaubstage der User auflisten
        If StartLeaveColumn Then
            For i As Integer = zaehlerStartIndex To _locUserList.Count
                Dim akUser As AbsenceUser = _locUserList(i - 1)
                ' omDate is the first day of the range here, so the start column shows the
                ' remaining leave as of that date.
                Dim userYearStatistics As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(akUser.ID, _year, omDate, False, Date.MinValue, Date.MinValue)

                ' Users without statistics keep an empty row, so y still advances and the break
                ' rule still applies.
                If userYearStatistics Is Nothing Then
                    y += layoutValues.MonthCellHeight
                    If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                        Exit For
                    End If
                    Continue For
                End If
                g.DrawRectangle(Stift, x, y, layoutValues.WidthMonthStart, layoutValues.MonthCellHeight)
                If GroupByOrgUnit Then
                    ' "0.#" prints at most one decimal, e.g. 12.5 → "12.5" and 12 → "12". The +9
                    ' offset centers the text in the 32-high group rows.
                    g.DrawString(String.Format("{0:0.#}", userYearStatistics.LeaveRemainingOnDueDate), Me.Myfont, Me.StrStift, x + 1, y + 9)
                Else
                    g.DrawString(String.Format("{0:0.#}", userYearStatistics.LeaveRemainingOnDueDate), Me.Myfont, Me.StrStift, x, y)
                End If

                y += layoutValues.MonthCellHeight
                If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                    Exit For
                End If
            Next
            y = layoutValues.EntryCalendarTopEdge
        End If

        If DisplayPersonalNumber = True Then
            'Personalnummer auflisten
            For i As Integer = zaehlerStartIndex To _locUserList.Count
                Dim akUser As AbsenceUser = _locUserList(i - 1)
                g.DrawRectangle(Stift, x + layoutValues.WidthMonthStart, y, layoutValues.WidthPersonalNumber, layoutValues.MonthCellHeight)

                If GroupByOrgUnit Then
                    g.DrawString(akUser.PersonalNumber, Me.Myfont, Me.StrStift, x + layoutValues.WidthMonthStart + 1, y + 9)
                Else
                    g.DrawString(akUser.PersonalNumber, Me.Myfont, Me.StrStift, x + layoutValues.WidthMonthStart, y + layoutValues.MonthCellHeight - 14)
                End If

                y += layoutValues.MonthCellHeight

                If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                    Exit For
                End If
            Next
            y = layoutValues.EntryCalendarTopEdge
        End If

        'User auflisten
        For i As Integer = zaehlerStartIndex To _locUserList.Count
            Dim akUser As AbsenceUser = _locUserList(i - 1)
            'Die Backcolor der OE nehmen
            Using orgUnitBack As New SolidBrush(akUser.OrgUnit.BackColor)
                g.FillRectangle(orgUnitBack, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart, y, layoutValues.WidthUserName, layoutValues.MonthCellHeight)
            End Using
            g.DrawRectangle(Stift, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart, y, layoutValues.WidthUserName, layoutValues.MonthCellHeight)

            Dim fontBrush As New SolidBrush(akUser.OrgUnit.ForeColor)
            If GroupByOrgUnit Then
                g.DrawString(akUser.FirstName & " " & akUser.SurName, Me.Myfont, fontBrush, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart, y + 1)
                g.DrawString("(" & akUser.OrgUnit.Name & ")", Me.Myfont, fontBrush, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart, y + 14)
            Else
                g.DrawString(akUser.FirstName & " " & akUser.SurName, Me.Myfont, fontBrush, x + layoutValues.WidthPersonalNumber + layoutValues.WidthMonthStart, y + layoutValues.MonthCellHeight - 14)
            End If
            fontBrush.Dispose()

            y += layoutValues.MonthCellHeight

            If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                Exit For
            End If
        Next

        y = layoutValues.EntryCalendarTopEdge
        x = layoutValues.EntryCalendarLeftEdge

        'Urlaubstage der User auflisten
        If EndLeaveColumn Then
            For i As Integer = zaehlerStartIndex To _locUserList.Count
                Dim akUser As AbsenceUser = _locUserList(i - 1)
                ' The end column shows the remaining leave as of the last day of _endmonth.
                Dim userYearStatistics As VacationYearStatistics = UM4.GetVacationYearStatisticsForUserWithID(akUser.ID, _year, New Date(_year, _endmonth, System.DateTime.DaysInMonth(_year, _endmonth)), False, Date.MinValue, Date.MinValue)

                If userYearStatistics Is Nothing Then
                    y += layoutValues.MonthCellHeight
                    If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                        Exit For
                    End If
                    Continue For
                End If

                g.DrawRectangle(Stift, x + zaehlerHeader * layoutValues.MonthCellWidth, y, layoutValues.WidthMonthEnd, layoutValues.MonthCellHeight)

                ' In Plain mode the boxes stay but the numbers are left out.
                If Not Plain Then
                    If GroupByOrgUnit Then
                        g.DrawString(String.Format("{0:0.#}", userYearStatistics.LeaveRemainingOnDueDate), Me.Myfont, Me.StrStift, x + zaehlerHeader * layoutValues.MonthCellWidth + 1, y + 9)
                    Else
                        g.DrawString(String.Format("{0:0.#}", userYearStatistics.LeaveRemainingOnDueDate), Me.Myfont, Me.StrStift, x + zaehlerHeader * layoutValues.MonthCellWidth, y)
                    End If
                End If

                y += layoutValues.MonthCellHeight

                If i Mod anzahlProSeite = 0 AndAlso i > 0 Then
                    Exit For
                End If
            Next
        Else
            ' Without the end column, y still advances one row per user from zaehlerStartIndex to
            ' the end of the list. The legend below starts beneath that point.
            For i As Integer = zaehlerStartIndex To _locUserList.Count
                y += layoutValues.MonthCellHeight
            Next
        End If

        x = layoutValues.LeftEdge

        ' The next page's side columns start at the user where the calendar rows stopped.
        zaehlerStartIndex = userStartIndex
        ' More pages follow by default; this is cleared only when seitenzaehler has reached the
        ' estimated total.
        e.HasMorePages = True

        y += 20

        If Not Plain Then
            If Me.seit = seitenzaehler Then
                e.HasMorePages = False
                ' Legend: one 250×15 swatch per collected absence type in its colors, 20 apart,
                ' matching the 20 per type used in the page estimate.
                If _printLegend Then
                    g.DrawString(My.Resources.WORD_Legend, Me.Myfont, Me.StrStift, x, y)
                    y += 20
                    For Each cet As CalendarEntryType In _absTypeList
                        Dim fontBrush As New SolidBrush(Color.FromArgb(cet.ForeColor))
                        Using backBrush As New SolidBrush(Color.FromArgb(cet.BackColor))
                            g.FillRectangle(backBrush, x - 2, y - 2, 250, 15)
                        End Using
                        g.DrawString(cet.AbsName, Me.Myfont, fontBrush, x, y)
                        fontBrush.Dispose()
                        y += 20
                    Next
                End If
            End If
        Else
            If Me.seit = seitenzaehler Then
                e.HasMorePages = False
            End If
        End If

        x = layoutValues.LeftEdge
        ' Footer: product name on the left, print date right-aligned in the right half, a rule
        ' under both, and the page number right-aligned below it.
        y = Seitenhoehe - layoutValues.CaptionMargin

        Dim stf As New StringFormat
        stf.Alignment = StringAlignment.Far

        Dim srect As New RectangleF(Seitenbreite / 2, y - 6, Seitenbreite / 2 - layoutValues.LeftEdge, 15)

        g.DrawString("UrlaubsManager 4", Me.FusszeileFont, Me.StrStift, x, y - 6)
        g.DrawString(My.Resources.WORD_PrintingOn & DateTime.Now.ToLongDateString(), Me.FusszeileFont, Me.StrStift, srect, stf)
        g.DrawLine(Me.LinieFusszeile, x, y + 6, Seitenbreite - layoutValues.LeftEdge, y + 6)
        Dim stfr As New RectangleF(Seitenbreite - layoutValues.LeftEdge - 100, y + 11, 100, 11)
        ' The page counter is an Integer, converted to text implicitly for DrawString.
        g.DrawString(Me.seitenzaehler, Me.FusszeileFont, Me.StrStift, stfr, stf)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The paging fields are reset here because PrintPage carries them from page to page. Without
    ''' this reset, a print after the preview would continue from where the preview stopped.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        anzahlProSeite = anzahlProVollSeite
        userStartIndex = 1
        seitenzaehler = 0
        zaehlerStartIndex = 1
        Dim drucker As New PrintDialog()
        If drucker.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        myPrintDocument = New Printing.PrintDocument()
        myPrintDocument.PrinterSettings = drucker.PrinterSettings
        myPrintDocument.DefaultPageSettings.Landscape = True
        ' Print raises PrintPage repeatedly until a page sets HasMorePages to False.
        myPrintDocument.Print()
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        PrintPreviewControl.StartPage += 1
        PrintPreviewControl.Refresh()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Page 0 is the first preview page, so there is nothing before it.
        If PrintPreviewControl.StartPage = 0 Then Exit Sub
        PrintPreviewControl.StartPage -= 1
        PrintPreviewControl.Refresh()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

#Region "Properties"


    Public Property LocUserList() As List(Of AbsenceUser)
        Get
            Return Me._locUserList
        End Get
        Set(ByVal value As List(Of AbsenceUser))
            Me._locUserList = value
        End Set
    End Property

    Public Property StartDate() As DateTime
        Get
            Return Me._startDate
        End Get
        Set(ByVal value As Date)
            Me._startDate = value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return Me._endDate
        End Get
        Set(ByVal value As Date)
            Me._endDate = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Month or EndMonth rescales cellbreite once both are known.
    ''' </summary>
    Public Property Month() As Integer
        Get
            Return Me._month
        End Get
        Set(ByVal value As Integer)
            Me._month = value
            recalculateWidth()
        End Set
    End Property

    Public Property Year() As Integer
        Get
            Return Me._year
        End Get
        Set(ByVal value As Integer)
            Me._year = value
        End Set
    End Property

    Public Property Datelist() As Datelist
        Get
            Return Me._dateList
        End Get
        Set(ByVal value As Datelist)
            Me._dateList = value
        End Set
    End Property

    Public Property IgnoreApplications() As Boolean
        Get
            Return Me._ignoreApplications
        End Get
        Set(ByVal value As Boolean)
            Me._ignoreApplications = value
        End Set
    End Property

    Public Property PrintSickness() As Boolean
        Get
            Return Me._printSickness
        End Get
        Set(ByVal value As Boolean)
            Me._printSickness = value
        End Set
    End Property

    Public Property PrintVacationDateAndHolidays() As Boolean
        Get
            Return Me._printVacationDateAndHolidays
        End Get
        Set(ByVal value As Boolean)
            Me._printVacationDateAndHolidays = value
        End Set
    End Property

    Public Property PrintLegend() As Boolean
        Get
            Return Me._printLegend
        End Get
        Set(ByVal value As Boolean)
            Me._printLegend = value
        End Set
    End Property

    Public Property PrintLeaveTable() As Boolean
        Get
            Return Me._printLeaveTable
        End Get
        Set(ByVal value As Boolean)
            Me._printLeaveTable = value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return Me._caption
        End Get
        Set(ByVal value As String)
            Me._caption = value
        End Set
    End Property

    Public Property GroupByOrgUnit() As Boolean
        Get
            Return Me._groupByOrgUnit
        End Get
        Set(ByVal value As Boolean)
            Me._groupByOrgUnit = value
        End Set
    End Property

    Public Property ShowHolidays() As Boolean
        Get
            Return Me._showHolidays
        End Get
        Set(ByVal value As Boolean)
            Me._showHolidays = value
        End Set
    End Property

    Public Property PrintProjects() As Boolean
        Get
            Return Me._printProjects
        End Get
        Set(ByVal value As Boolean)
            Me._printProjects = value
        End Set
    End Property

    Public Property StartLeaveColumn() As Boolean
        Get
            Return Me._startLeaveColumn
        End Get
        Set(ByVal value As Boolean)
            Me._startLeaveColumn = value
        End Set
    End Property

    Public Property EndLeaveColumn() As Boolean
        Get
            Return Me._endLeaveColumn
        End Get
        Set(ByVal value As Boolean)
            Me._endLeaveColumn = value
        End Set
    End Property

    Public Property PrintDateBars() As Boolean
        Get
            Return Me._printDateBars
        End Get
        Set(ByVal value As Boolean)
            Me._printDateBars = value
        End Set
    End Property

    Public Property SkipUserWithoutData() As Boolean
        Get
            Return Me._skipUserWithoutData
        End Get
        Set(ByVal value As Boolean)
            Me._skipUserWithoutData = value
        End Set
    End Property

    Public Property PrintSubstitutes() As Boolean
        Get
            Return Me._printSubstitutes
        End Get
        Set(ByVal value As Boolean)
            Me._printSubstitutes = value
        End Set
    End Property

    Public Property Plain() As Boolean
        Get
            Return Me._plain
        End Get
        Set(ByVal value As Boolean)
            Me._plain = value
        End Set
    End Property

    Public Property DisplayPersonalNumber() As Boolean
        Get
            Return Me._displayPersonalNumber
        End Get
        Set(ByVal value As Boolean)
            Me._displayPersonalNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Rows per page follow from a fixed 640 units, e.g. 20 → 32. PrintPage recalculates both
    ''' values from the page on every page, so this holds only until the next page is drawn.
    ''' </summary>
    Public Property CellHeight() As Integer
        Get
            Return Me.cellhoehe
        End Get
        Set(ByVal value As Integer)
            Me.cellhoehe = value
            Me.anzahlProVollSeite = 640 \ Me.cellhoehe
            Me.anzahlProSeite = Me.anzahlProVollSeite
        End Set
    End Property

    Public Property EndMonth() As Integer
        Get
            Return Me._endmonth
        End Get
        Set(ByVal value As Integer)
            Me._endmonth = value
            recalculateWidth()
        End Set
    End Property

    ''' <summary>
    ''' Base cell width 25 is divided among the months, plus one when the remainder is at least
    ''' (months - 1) / 2. March to May: 25 \ 3 = 8, remainder 1 ≥ 1, so 9. A single month: remainder
    ''' 0 ≥ 0, so 26.
    ''' </summary>
    Private Sub recalculateWidth()
        If _month <> -1 AndAlso _endmonth <> -1 Then
            cellbreite = stdcellbreite \ (1 + _endmonth - _month)
            If (stdcellbreite Mod (1 + _endmonth - _month)) >= (_endmonth - _month) / 2 Then
                cellbreite += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rows that fit into 90 % of the height after the padding, rounded down. A padding larger than
    ''' that share gives zero or fewer rows.
    ''' </summary>
    Private Sub CalculateAnzahlProSeite(ByVal userHeight As Integer, ByVal drawAreaHeight As Single, ByVal paddingSize As Single)
        anzahlProVollSeite = CInt(Math.Floor((0.9F * drawAreaHeight - paddingSize) / userHeight))
        anzahlProSeite = anzahlProVollSeite
    End Sub
#End Region

    Public Property FreeDaysColor As System.Drawing.Color
        Get
            Return _freeDaysColor
        End Get
        Set(value As System.Drawing.Color)
            _freeDaysColor = value
            ' Keeps the hatch style and foreground and swaps only the background color.
            FreieTage = New Drawing2D.HatchBrush(Me.FreieTage.HatchStyle, Me.FreieTage.ForegroundColor, _freeDaysColor)
        End Set
    End Property

    Public Property WorkDaysColor As Color
        Get
            Return _workDaysColor
        End Get
        Set(value As Color)
            _workDaysColor = value
            ' The work-day background becomes a solid brush of the chosen color.
            ArbeitsTage = New SolidBrush(_workDaysColor)
        End Set
    End Property
End Class
