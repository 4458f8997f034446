Imports System.Reflection
Imports System.Windows.Forms
Imports EvroLor.Utils

' 010's entry jobs on the demo company (Development: Michael Fischer 4 leads, Stefan Hoffmann 6
' assists, Laura Weber 5 and he are each other's usual deputies): applying for an absence in
' the entry dialog, deciding on entries in the panels and the messages, and the entry overviews.
' Each test works in its own weeks of next year, so the demo entries stay out of its way.
Public Class EntryJobTests
    Inherits IntegrationJob

    Private Shared ReadOnly NextYear As Integer = Date.Today.Year + 1

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    Private Function Status(entryID As ULong) As String
        Return CStr(Query("SELECT TOP 1 calendarEntryChangeTypeID FROM CalendarEntryChange WHERE calendarEntryID = " & entryID & " ORDER BY calendarEntryChangeID DESC"))
    End Function

    Private Function MessagesTo(userID As ULong, entryID As ULong) As Integer
        Return CInt(Query("SELECT COUNT(*) FROM Message WHERE recipientID = " & userID & " AND calendarEntryID = " & entryID))
    End Function

    Private Shared Sub LogOn(userID As ULong)
        Assert.True(UM4.AuthenticateUser(userID, If(userID = 0UL, "admin", "demo"), ""))
    End Sub

    ''' <summary>First Monday of the month in next year.</summary>
    Private Shared Function Monday(month As Integer) As Date
        Dim d As New Date(NextYear, month, 1)
        While d.DayOfWeek <> DayOfWeek.Monday
            d = d.AddDays(1)
        End While
        Return d
    End Function

    ''' <summary>An application of the logged-on user (or a leave lock) stored as 010's save stores it.</summary>
    Private Shared Function Apply(user As ULong, typeID As Integer, start As Date, days As Integer, Optional deputy As ULong = 0, Optional change As String = "APPLICATION") As CalendarEntry
        Dim entry As New CalendarEntry(start, start.AddDays(days - 1), 0UL, UM4.GetCalendarEntryTypes().First(Function(t) t.ID = typeID), UM4.GetUser(user, False, False, True, False), "", True,
                                       If(deputy = 0, Nothing, UM4.GetUser(deputy, False, False, True, False)), Nothing, 0, Nothing, "")
        entry.ID = UM4.SetCalendarEntry(entry, "CREATE", True, "", False, "", Nothing, False)
        If change <> "CREATE" Then UM4.SetCalendarEntry(entry, change, True, "", False, "", Nothing, False)
        UM4.GetLastActionInfo()
        Return UM4.GetCalendarEntryByID(entry.ID)
    End Function

    ''' <summary>
    ''' Answers the program's dialogs while the code under test waits for them: message boxes with
    ''' Yes, the action message display with Yes where it asks, else by closing it; other forms of
    ''' the given types are closed. What they showed is kept.
    ''' </summary>
    Private Class DialogAnswerer
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Actions As New List(Of String)
        Public ReadOnly Shown As New List(Of Form)
        Public ReadOnly ShownControls As New List(Of Control)
        Private ReadOnly _timer As New Timer With {.Interval = 200}

        Public Sub New(ParamArray closeForms As Type())
            AddHandler _timer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If Not f.Visible Then Continue For
                                            If f.GetType().Name = "MessageBoxForm" Then
                                                Messages.Add(CStr(Member(f, "msgbox_text")))
                                                f.DialogResult = DialogResult.Yes
                                            ElseIf TypeOf f Is Urlaubsmanager4.FormActionMessageDisplay Then
                                                Actions.AddRange(CType(f, Urlaubsmanager4.FormActionMessageDisplay).Actions.Select(Function(a) a.ShortText))
                                                If CType(Member(f, "btnYes"), Control).Visible Then Press(f, "btnYes_Click") Else f.Close()
                                            ElseIf closeForms.Contains(f.GetType()) Then
                                                Shown.Add(f)
                                                ShownControls.AddRange(f.Controls.Cast(Of Control)())
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Laura applies in the entry dialog for Monday to Wednesday, the last day until noon;
    ''' the dialog stores an application with her usual deputy, 2.5 days of leave and a message to
    ''' her leader.
    ''' </summary>
    <Fact>
    Public Sub EntryDialog_ApplicationWithDeputyAndHalfDay()
        LogOn(5)
        Dim start As Date = Monday(2)
        Using form As New Urlaubsmanager4.FormSetCalendarEntry(New CalendarEntry(start, start) With {.User = UM4.LoggedUser}, New List(Of AbsenceUser)), answerer As New DialogAnswerer()
            form.Show()
            Dim panel As Object = Member(form, "pnlSetCalendarEntry")
            CType(Member(panel, "dtiTo"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = start.AddDays(2)
            CType(Member(panel, "chkEndeVormittag"), CheckBox).Checked = True
            Press(panel, "btnSave_Click")
        End Using

        Dim stored As CalendarEntry = UM4.GetCalendarEntriesOfUser(5, start, start.AddDays(2), True, True).Single()
        Assert.Equal("APPLICATION", Status(stored.ID))
        Assert.Equal(6UL, stored.Deputy.ID)
        Assert.True(stored.EndVormittag)
        Assert.Equal(2.5, CDbl(Query("SELECT SUM(dayMultiplier) FROM Calculation WHERE calendarEntryID = " & stored.ID)))
        Assert.Equal(1, MessagesTo(4, stored.ID))
    End Sub

    ''' <summary>
    ''' Serial entries: every Monday and Wednesday, four times, chosen in the series panel
    ''' and saved by the entry dialog: four applications of one series, whose rule ends on the
    ''' last day.
    ''' </summary>
    <Fact>
    Public Sub EntryDialog_WeeklySeries()
        LogOn(5)
        Dim start As Date = Monday(3)
        Using form As New Urlaubsmanager4.FormSetCalendarEntry(New CalendarEntry(start, start) With {.User = UM4.LoggedUser}, New List(Of AbsenceUser)), answerer As New DialogAnswerer()
            form.Show()
            Dim panel As Object = Member(form, "pnlSetCalendarEntry")
            Press(panel, "btnSerials_Click")
            Dim serials As Urlaubsmanager4.PanelSerialEntries = form.Controls.OfType(Of Urlaubsmanager4.PanelSerialEntries)().Single()
            CType(Member(serials, "rbtnWeekly"), RadioButton).Checked = True
            CType(Member(serials, "chkMonday"), CheckBox).Checked = True
            CType(Member(serials, "chkWednesday"), CheckBox).Checked = True
            CType(Member(serials, "numEndsAfter"), NumericUpDown).Value = 4
            serials.StartDate = start
            Press(serials, "btnOk_Click")
            Press(panel, "btnSave_Click")
        End Using

        Dim entries = UM4.GetCalendarEntriesOfUser(5, start, start.AddDays(13), True, True)
        Assert.Equal({start, start.AddDays(2), start.AddDays(7), start.AddDays(9)}, entries.Select(Function(e) e.EntryStart.Date).OrderBy(Function(d) d).ToArray())
        Assert.All(entries, Sub(e) Assert.Equal("APPLICATION", Status(e.ID)))
        Dim serialIDs = entries.Select(Function(e) CLng(Query("SELECT serialCalendarEntryID FROM CalendarEntry WHERE calendarEntryID = " & e.ID))).Distinct().ToList()
        Assert.Equal(start.AddDays(9), CDate(Query("SELECT endDate FROM CalendarEntrySerial WHERE serialID = " & serialIDs.Single())))
    End Sub

    ''' <summary>
    ''' A monthly series on the second Tuesday, started after that day of its month: twice, on the
    ''' second Tuesday of each of the next two months.
    ''' </summary>
    <Fact>
    Public Sub EntryDialog_MonthlySeriesOnASecondTuesday()
        LogOn(5)
        Dim start As New Date(NextYear, 9, 15)
        Using form As New Urlaubsmanager4.FormSetCalendarEntry(New CalendarEntry(start, start) With {.User = UM4.LoggedUser}, New List(Of AbsenceUser)), answerer As New DialogAnswerer()
            form.Show()
            Dim panel As Object = Member(form, "pnlSetCalendarEntry")
            Press(panel, "btnSerials_Click")
            Dim serials As Urlaubsmanager4.PanelSerialEntries = form.Controls.OfType(Of Urlaubsmanager4.PanelSerialEntries)().Single()
            CType(Member(serials, "rbtnMonthly"), RadioButton).Checked = True
            CType(Member(serials, "rbtnOnMonthlyByWeekdayInMonth"), RadioButton).Checked = True
            CType(Member(serials, "cboMonthDay"), ComboBox).SelectedIndex = 1
            CType(Member(serials, "cboWeekDay"), ComboBox).SelectedIndex = 1
            CType(Member(serials, "numEndsAfter"), NumericUpDown).Value = 2
            serials.StartDate = start
            Press(serials, "btnOk_Click")
            Press(panel, "btnSave_Click")
        End Using

        Dim secondTuesdays = {10, 11}.Select(Function(m) Enumerable.Range(8, 7).Select(Function(d) New Date(NextYear, m, d)).Single(Function(d) d.DayOfWeek = DayOfWeek.Tuesday))
        Dim entries = UM4.GetCalendarEntriesOfUser(5, start, New Date(NextYear, 12, 31), True, True)
        Assert.Equal(secondTuesdays, entries.Select(Function(e) e.EntryStart.Date).OrderBy(Function(d) d))
    End Sub

    ''' <summary>
    ''' The entry dialog opened on Laura's substitute account in Sales works with her own record,
    ''' that of Development.
    ''' </summary>
    <Fact>
    Public Sub EntryDialog_ForASubstituteAccount_TakesTheEmployeesOwnRecord()
        Dim sales As OrganisationalUnit = UM4.GetOrganisationalUnitByID(2)
        Dim laura As AbsenceUser = UM4.GetUserLight(5UL)
        laura.UserType = UnitUserType.Control
        UM4.SetUserOrganisationalUnit(laura, sales)
        Try
            Dim substitute As AbsenceUser = UM4.GetUserListByType(sales, "ALIAS", 2).Single(Function(u) u.ID = 5UL)
            Using form As New Urlaubsmanager4.FormSetCalendarEntry(New CalendarEntry(Monday(5), Monday(5)) With {.User = substitute}, New List(Of AbsenceUser) From {substitute}), answerer As New DialogAnswerer()
                form.Show()
                Assert.Equal(3, CType(Member(Member(form, "pnlSetCalendarEntry"), "Users"), List(Of AbsenceUser)).Single().OrgUnit.ID)
            End Using
        Finally
            UM4.DeleteUserAlias(laura, sales)
        End Try
    End Sub

    ''' <summary>
    ''' Collision test: an application over a leave lock is refused with the collision in the
    ''' action message display, and nothing is stored.
    ''' </summary>
    <Fact>
    Public Sub EntryDialog_ApplicationOverLeaveLock_IsRefused()
        LogOn(0)
        Dim start As Date = Monday(4)
        Apply(5, 6, start, 5, change:="CREATE")
        LogOn(5)
        Using form As New Urlaubsmanager4.FormSetCalendarEntry(New CalendarEntry(start, start) With {.User = UM4.LoggedUser}, New List(Of AbsenceUser)), answerer As New DialogAnswerer()
            form.Show()
            Dim panel As Object = Member(form, "pnlSetCalendarEntry")
            CType(Member(panel, "dtiFrom"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = start.AddDays(1)
            CType(Member(panel, "dtiTo"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = start.AddDays(2)
            Press(panel, "btnSave_Click")
            Assert.NotEmpty(answerer.Actions)
        End Using

        Assert.Single(UM4.GetCalendarEntriesOfUser(5, start, start.AddDays(4), True, True))
    End Sub

    ''' <summary>
    ''' The leader approves an application in the panel of current entries; the employee
    ''' asks in the entry's properties to cancel it; the leader's cancel in the panel makes the
    ''' request a cancellation. Each step tells the other side, and the action message display
    ''' shows that step only.
    ''' </summary>
    <Fact>
    Public Sub CurrentEntries_ApproveThenCancelRequestThenCancel()
        LogOn(5)
        Dim entry As CalendarEntry = Apply(5, 1, Monday(5), 3)

        LogOn(4)
        Using answerer As New DialogAnswerer()
            DecideInPanel(entry.ID, "btnApprove_Click")
            Assert.Equal(2, answerer.Actions.Count)
        End Using
        Assert.Equal("APPROVAL", Status(entry.ID))
        Assert.Equal(1, MessagesTo(5, entry.ID))

        LogOn(5)
        Using answerer As New DialogAnswerer(), properties As New Urlaubsmanager4.FormEntryProperties With {.Entry = entry}
            properties.Show()
            Press(properties, "btnDelete_Click")
        End Using
        Assert.Equal("CANCELAPPLICATION", Status(entry.ID))
        Assert.Equal(2, MessagesTo(4, entry.ID))

        LogOn(4)
        Using answerer As New DialogAnswerer()
            DecideInPanel(entry.ID, "btnCancel_Click")
        End Using
        Assert.Equal("CANCELATION", Status(entry.ID))
        Assert.Equal(2, MessagesTo(5, entry.ID))
    End Sub

    Private Shared Sub DecideInPanel(entryID As ULong, handler As String)
        Using host As New Form(), panel As New Urlaubsmanager4.PanelCurrentEntries With {.Dock = DockStyle.Fill}
            host.Controls.Add(panel)
            host.Show()
            panel.LoadCurrentEntries()
            panel.RefreshEntryLists()
            Dim list As ListView = CType(Member(panel, "lstCurrentEntries"), ListView)
            list.Items.Cast(Of ListViewItem)().Single(Function(i) CType(i.Tag, CalendarEntry).ID = entryID).Selected = True
            Press(panel, handler)
        End Using
    End Sub

    ''' <summary>
    ''' From the messages: where the deputy must agree, the application goes to the deputy,
    ''' who agrees in his messages; the leader then declines it from his, and the employee hears of
    ''' it.
    ''' </summary>
    <Fact>
    Public Sub Messages_DeputyApprovesThenLeaderDisapproves()
        LogOn(0)
        UM4.SetGlobalParameter("DEPUTY_MUST_APPROVE", "1")
        Try
            LogOn(5)
            Dim entry As CalendarEntry = Apply(5, 1, Monday(6), 2, deputy:=6)
            Assert.Equal(1, MessagesTo(6, entry.ID))
            Assert.Equal(0, MessagesTo(4, entry.ID))

            LogOn(6)
            DecideInMessages(entry.ID, "btnApproveDeputy_Click")
            Assert.Equal("DEPUTYAPPROVAL", Status(entry.ID))
            Assert.Equal(1, MessagesTo(4, entry.ID))

            LogOn(4)
            DecideInMessages(entry.ID, "btnDismiss_Click")
            Assert.Equal("DISAPPROVAL", Status(entry.ID))
            Assert.Equal(1, MessagesTo(5, entry.ID))
        Finally
            LogOn(0)
            UM4.SetGlobalParameter("DEPUTY_MUST_APPROVE", "0")
        End Try
    End Sub

    Private Shared Sub DecideInMessages(entryID As ULong, handler As String)
        Using host As New Form(), panel As New Urlaubsmanager4.PanelMessages With {.Dock = DockStyle.Fill}, answerer As New DialogAnswerer()
            host.Controls.Add(panel)
            host.Show()
            Invoke(panel, "LoadInboxMessages")
            Dim list As ListView = CType(Member(panel, "lstInBox"), ListView)
            list.Items.Cast(Of ListViewItem)().First(Function(i) CType(i.Tag, UserMessage).CalEntry IsNot Nothing AndAlso CType(i.Tag, UserMessage).CalEntry.ID = entryID).Selected = True
            Press(panel, handler)
        End Using
    End Sub

    ''' <summary>
    ''' The leader's overviews of Stefan's year: the open application under current
    ''' applications and both entries under all entries, each row drawn with its own cells; the
    ''' entry's properties with its deputy; his requested leave in the user entries.
    ''' </summary>
    <Fact>
    Public Sub Overviews_ShowTheEntriesOfTheYear()
        LogOn(4)
        Apply(6, 1, Monday(7), 1, change:="APPROVAL")
        LogOn(6)
        Dim pending As CalendarEntry = Apply(6, 1, Monday(8), 2, deputy:=5)
        Apply(6, 1, Monday(8).AddDays(7), 3)
        LogOn(4)

        Using overview As New Urlaubsmanager4.FormEntryOverview With {.User = UM4.GetUser(6, False, False, True, False), .Year = NextYear}
            overview.Show()
            Dim current As ListView = CType(Member(overview, "lstCurrent"), ListView)
            Assert.Contains(current.Items.Cast(Of ListViewItem)(), Function(i) CType(i.Tag, CalendarEntry).ID = pending.ID)
            CType(Member(overview, "tcEntryOverView"), DevComponents.DotNetBar.TabControl).SelectedTab = CType(Member(overview, "tiEntries"), DevComponents.DotNetBar.TabItem)
            Application.DoEvents()
            Dim all As ListView = CType(Member(overview, "lstEntries"), ListView)
            Assert.Equal(3, all.Items.Count)
            Assert.All(all.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal(i.Bounds.Y, i.SubItems(1).Bounds.Y))
        End Using

        Using properties As New Urlaubsmanager4.FormEntryProperties With {.Entry = pending}
            properties.Show()
            Dim grid As DataGridView = CType(Member(properties, "dgxEntryProperties"), DataGridView)
            Assert.Contains(grid.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells(2).Value) = "Laura Weber")
        End Using

        UM4.GetVacationYearStatisticsForUserWithIDAddMissing(6, NextYear, Date.Today)
        Using requests As New Urlaubsmanager4.FormUserEntries With {.User = UM4.GetUser(6, False, False, True, False), .SelectedYear = NextYear, .StartDate = Monday(1), .SelectedControl = "Request"}
            requests.Show()
            Assert.Equal(2, CType(Member(requests, "lstEntries"), ListView).Items.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Start modes: after the log-on, VIEWENTRIES shows only the entry overview of the
    ''' logged-on user's year and VIEWMESSAGES only his messages.
    ''' </summary>
    <Fact>
    Public Sub StartModes_ViewEntriesAndViewMessages()
        Dim settings As Object = Member(GetType(Urlaubsmanager4.FormLogonButtons).Assembly.GetType("Urlaubsmanager4.My.MySettings"), "Default")
        CallByName(settings, "UM4_LoginMode", CallType.Let, "NETWORK")
        CallByName(settings, "UM4_LoginID", CallType.Let, "5")
        CallByName(settings, "UM4_LoginPassword", CallType.Let, New EvroLor.Common.Cryptor().Encrypt("demo"))
        ProgramModule.GetField("cnnStr", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Um4Connection)
        ProgramModule.GetField("urlString", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, String.Empty)
        UM4.SetUserSettings(5UL, "UM4_Language", "en-GB")
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture, uiCulture = Threading.Thread.CurrentThread.CurrentUICulture
        Try
            For Each mode In {"window_viewEntries", "window_viewMsgs"}
                ProgramModule.GetField(mode, BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, True)
                Using answerer As New DialogAnswerer(GetType(Urlaubsmanager4.FormEntryOverview), GetType(Urlaubsmanager4.FormPanelPopUp))
                    Invoke(ProgramModule, "LaunchUM4")
                    Dim shown As Form = answerer.Shown.Single()
                    If mode = "window_viewEntries" Then
                        Dim overview = CType(shown, Urlaubsmanager4.FormEntryOverview)
                        Assert.Equal(5UL, overview.User.ID)
                        Assert.Equal(Date.Today.Year, overview.Year)
                    Else
                        Assert.Single(answerer.ShownControls.OfType(Of Urlaubsmanager4.PanelMessages)())
                    End If
                End Using
                ProgramModule.GetField(mode, BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, False)
            Next
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Threading.Thread.CurrentThread.CurrentUICulture = uiCulture
        End Try
    End Sub
End Class
