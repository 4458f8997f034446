Imports System.Drawing
Imports System.Windows.Forms

' The main window's panels, which it docks in its calendar area or shows in their own window.
Public Class MainWindowTests
    Inherits IntegrationJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    ''' <summary>The panel stands in its own window on the screen, not only in its list of controls.</summary>
    Private Shared Sub AssertShownInItsWindow(panel As Control)
        Application.DoEvents()
        Dim window As Form = panel.FindForm()
        Assert.IsType(Of Urlaubsmanager4.FormPanelPopUp)(window)
        Assert.True(panel.Visible)
        Assert.Equal(window.PointToScreen(Point.Empty), panel.PointToScreen(Point.Empty))
    End Sub

    ''' <summary>
    ''' The entry types popped out of the main window show in their own window, and there again when
    ''' they are opened after that window was closed.
    ''' </summary>
    <Fact>
    Public Sub APanelPoppedOut_ShowsInItsOwnWindow()
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            main.Show()
            Press(main, "btnAbsences_Click")
            Dim panel = CType(Member(main, "eAbsences"), Control)
            Try
                Press(panel, "btnPopUpOut_Click")
                AssertShownInItsWindow(panel)
                panel.FindForm().Close()
                Press(main, "btnAbsences_Click")
                AssertShownInItsWindow(panel)
            Finally
                Press(panel, "btnPopUpIn_Click")
            End Try
            Assert.Same(main, panel.FindForm())
        End Using
    End Sub

    ''' <summary>
    ''' The holidays, the global settings and the overtime, opened in their own window as their
    ''' setting keeps them from an earlier start, stand on the screen with their buttons in reach
    ''' wherever Mono has cascaded the new window (from 22 to 330).
    ''' </summary>
    <Fact>
    Public Sub PanelsOpenedInTheirOwnWindow_KeepTheirButtonsOnTheScreen()
        Dim settings = CType(Member(Type.GetType("Urlaubsmanager4.My.MySettings, Urlaubsmanager4"), "Default"), System.Configuration.ApplicationSettingsBase)
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            main.Show()
            For Each opened In {("UM4_UI_PopUp_Holidays", "btnGSHolidays_Click", "eHolidays"), ("UM4_UI_PopUp_GlobalSettings", "btnGlobal_Click", "eGlobalSettings"),
                                ("UM4_UI_PopUp_Overtime", "btnOvertime_Click", "eOvertime")}
                settings(opened.Item1) = True
                Press(main, opened.Item2)
                Dim panel = CType(Member(main, opened.Item3), Control)
                Try
                    Application.DoEvents()
                    Dim popIn = CType(Member(panel, "btnPopUpIn"), Control)
                    Assert.True(Jobs.Settings.ScrollsIntoView(CType(panel, ScrollableControl), popIn), opened.Item3)
                    Assert.True(Screen.PrimaryScreen.WorkingArea.Contains(popIn.RectangleToScreen(popIn.ClientRectangle)), opened.Item3)
                Finally
                    Press(panel, "btnPopUpIn_Click")
                End Try
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The employee information in the side bar keeps its parts within the panel, so that the grid's
    ''' scroll bar reaches the rows that it has no room for.
    ''' </summary>
    <Fact>
    Public Sub EmployeeInformation_KeepsItsRowsWithinReach()
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            main.Show()
            Dim info = CType(Member(main, "pnlEmployeeInformation"), Urlaubsmanager4.PanelEmployeeInformation)
            info.SelectedUser = UM4.GetUserLight(5)
            info.RefreshInformation()
            Application.DoEvents()
            Dim grid = CType(Member(info, "dgxEmployeeInformations"), DataGridView)
            Assert.True(grid.DisplayedRowCount(False) < grid.Rows.Count)
            Dim area = info.RectangleToScreen(info.ClientRectangle)
            For Each part As Control In CType(Member(info, "expUserInformations"), Control).Controls
                If part.Visible Then Assert.True(area.Contains(part.RectangleToScreen(part.ClientRectangle)), part.Name)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' With the company's root checked in the tree of a user who views the units below it (a node
    ''' without unit), the main window reloads the root name and takes a saved unit, keeping the
    ''' root checked.
    ''' </summary>
    <Fact>
    Public Sub RootChecked_RootNameAndUnitChangesReload()
        Assert.True(UM4.AuthenticateUser(1UL, "demo", String.Empty))
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            main.Show()
            Dim tree = CType(Member(main, "pnlOrganisationTreeview"), Urlaubsmanager4.PanelOrganisationalUnits)
            tree.CheckUnitsWithoutAutoRefresh(New List(Of Integer) From {0})
            Invoke(main, "ReloadRootName")
            Invoke(main, "UnitChanged", UM4.GetOrganisationalUnitByID(2))
            Assert.Equal({CType(Nothing, EvroLor.UserManagement.OrganisationalUnit)}, tree.CheckedUnits.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' A reload of the main window's time line hands its employees their entries as stored now: an
    ''' entry changed since the last load is replaced, on this reload and the next.
    ''' </summary>
    <Fact>
    Public Sub TimeLineReload_ReplacesAChangedEntry()
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            main.Show()
            Dim timeLine = CType(Member(main, "timeLineMain"), EvroLor.Controls.TimeLine)
            Dim employee = timeLine.Users.First(Function(u) u.ActualCalendarEntries.Any())
            Dim id As ULong = employee.ActualCalendarEntries.First().ID
            Query("UPDATE CalendarEntry SET comment = @p0 WHERE calendarEntryID = @p1", values:={"Changed", CLng(id)})
            For Each reload In {1, 2}
                Invoke(main, "UpdateTimeLine", timeLine.StartDate, timeLine.EndDate, False, False)
                Assert.Equal("Changed", employee.ActualCalendarEntries.Single(Function(ce) ce.ID = id).Comment)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' An employee who works one day in a shift that gives way to no holiday still counts absent on
    ''' a later holiday of his region: the availability of his unit in the main window's time line
    ''' drops to nought there, as his whole unit has the day off.
    ''' </summary>
    <Fact>
    Public Sub Availability_AHolidayAfterADayOfShiftWork_LeavesNoOneAvailable()
        Dim employee As New Evrolor.Zeiterfassung.Data.Mitarbeiter With {.ID = 4UL, .KtxId = 4UL, .KtxTyp = Evrolor.Zeiterfassung.Data.KontextTyp.Mitarbeiter}
        Dim holiday As Date = UM4.GetHolidayListOfUser(UM4.GetUserLight(4)).Select(Function(cd) cd.GetHolidayValue(Date.Today.Year)) _
                                 .Where(Function(d) d.DayOfWeek <> DayOfWeek.Saturday AndAlso d.DayOfWeek <> DayOfWeek.Sunday).Max()
        Dim shiftDay As New DateTimeOffset(holiday.AddDays(-7))
        Dim profile = EvroLor.CommonDatabase.ZeitprofilDB.ErmittleStandardZeitprofil()
        profile.ZeitprofilId = EvroLor.CommonDatabase.ZeitprofilDB.ZeitprofilErstellenAendern(profile)
        profile.KtxId = profile.ZeitprofilId
        Dim group As ULong = EvroLor.CommonDatabase.GruppenDB.GruppeErstellenAendern(New Evrolor.Zeiterfassung.Data.Gruppe With {.Bezeichnung = "Team", .Kommentar = ""})
        EvroLor.CommonDatabase.GruppenDB.MitarbeiterGruppeZuordnen(group, New ObjectModel.ObservableCollection(Of Evrolor.Zeiterfassung.Data.IKontext) From {employee}, shiftDay, shiftDay, True, Nothing, Nothing, 0, 0)
        EvroLor.CommonDatabase.SchichtDB.SchichtErstellen(group, profile, shiftDay, shiftDay, True, Nothing, Nothing, 0, 0)
        UM4.SetGlobalParameter("SHIFT_MODULE", "1")
        UM4.SetUserSettings(0UL, "UM4_ManningLevel", True.ToString)
        Try
            Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
                main.Show()
                Application.DoEvents()
                Dim timeLine = CType(Member(main, "timeLineMain"), EvroLor.Controls.TimeLine)
                Dim grid = CType(Member(timeLine, "dgTimeLine"), DataGridView)
                Dim unitRow = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) TypeOf r.HeaderCell.Tag Is OrganisationalUnit AndAlso CType(r.HeaderCell.Tag, OrganisationalUnit).ID = 3)
                Assert.Equal(0, CInt(unitRow.Cells((holiday - timeLine.StartDate).Days).Tag))
            End Using
        Finally
            UM4.SetGlobalParameter("SHIFT_MODULE", "0")
            UM4.SetUserSettings(0UL, "UM4_ManningLevel", False.ToString)
        End Try
    End Sub
End Class
