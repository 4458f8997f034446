Imports System.IO
Imports System.Windows.Forms

' Outlook and Exchange against the stand-ins (stubs/Redemption, stubs/ExchangeWebServices),
' whose mail store lies in the user's application data folder: here a folder of the test's own,
' with Laura Weber's Outlook profile and two public calendars.
Public Class ExchangeTests
    Inherits IntegrationJob
    Implements IDisposable

    ''' <summary>
    ''' Captured before the constructor overwrites the variable, so that Dispose can put back the
    ''' value it had before this class ran (Nothing if it was unset).
    ''' </summary>
    Private ReadOnly _configHome As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ''' <summary>
    ''' A new folder under the temp path for each instance, so no test sees mails or calendars
    ''' written by an earlier one; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "exchange-" & Guid.NewGuid().ToString("N"))
    Private Const Laura As ULong = 5

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _home)
        ' Each public calendar is a folder whose .folderclass file marks it as an appointment
        ' folder; the unit dialog later lists these two, Development before Sales.
        For Each calendar In {"Development", "Sales"}
            Directory.CreateDirectory(Path.Combine(MailStore, "Public Folders", calendar))
            File.WriteAllText(Path.Combine(MailStore, "Public Folders", calendar, ".folderclass"), "IPF.Appointment")
        Next
        ' The profile names the account the session logs on as; user 5 is given the same Exchange
        ' ID later, so logging on by the session's address finds that user.
        File.WriteAllText(Path.Combine(MailStore, "profile"), "laura.weber@example.com")
    End Sub

    Private ReadOnly Property MailStore As String
        Get
            Return Path.Combine(_home, "MailStore")
        End Get
    End Property

    ''' <summary>
    ''' Restores the variable before deleting the tree, including the Sent Items and calendar files
    ''' written by the synchronisations.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _configHome)
        Directory.Delete(_home, True)
    End Sub

    ''' <summary>The appointments of an Outlook folder, read back through the stand-in's MAPI table.</summary>
    Private Shared Function Appointments(folder As Redemption.RDOFolder) As List(Of Redemption.RDOAppointmentItem)
        Dim session = RedemptionLoader.new_RDOSession()
        session.Logon()
        Dim table = folder.Items.MAPITable
        ' Only one column is requested, so element 0 of each row is the item's binary entry ID.
        table.Columns = New Object() {&HFFF0102}
        table.GoToFirst()
        Dim result As New List(Of Redemption.RDOAppointmentItem)
        ' GetRow returns Nothing past the last row, so an empty folder gives an empty list.
        Dim row = table.GetRow()
        While row IsNot Nothing
            ' The binary ID is turned into the hex string form that GetMessageFromID takes, then
            ' the item is loaded through a separately logged-on session.
            result.Add(CType(session.GetMessageFromID(RedemptionLoader.new_MAPIUtils().HrArrayToString(CType(row, Object())(0))), Redemption.RDOAppointmentItem))
            row = table.GetRow()
        End While
        Return result
    End Function

    ''' <summary>
    ''' Laura's vacation, of a type that goes to Exchange, is approved; she logs on through her
    ''' Outlook profile and synchronises: the vacation is in her calendar, her application went to
    ''' her leader as a mail. A changed entry replaces its appointment, a cancelled one removes it.
    ''' </summary>
    <Fact>
    Public Sub Synchronisation_PutsApprovedEntriesIntoTheCalendarAndSendsTheMails()
        ' Type 1 is flagged for Exchange directly in the table; ClearCache makes the manager read
        ' the type again rather than keep a copy without the flag.
        Query("UPDATE CalendarEntryType SET doExchangeEntry = 1 WHERE calendarEntryTypeID = 1")
        UM4.ClearCache()
        Assert.True(UM4.SetUserExchangeID(UM4.GetUserLight(Laura), "laura.weber@example.com"))
        Dim vacation = UM4.GetCalendarEntryByID(2)
        ' A non-zero result is taken as the approval being saved.
        Assert.NotEqual(0UL, UM4.SetCalendarEntry(vacation, "APPROVAL", False))
        UM4.SetUserSettings(Laura, "UM4_SynchronizeCalendar", "True")
        UM4.SetUserSettings(Laura, "UM4_SynchronizeMessages", "True")
        Dim session = RedemptionLoader.new_RDOSession()
        session.Logon()
        ' Logs on as user 5 through the Exchange ID set above, so SyncOutlook runs for that user.
        Assert.True(UM4.AuthenticateUserByExchangeID(session.CurrentUser.Address, String.Empty))

        ' The answerer clicks OK on any message box the main window or the synchronisation raises.
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            main.SyncOutlook()
            Dim calendar = session.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderCalendar)
            Dim appointment = Assert.Single(Appointments(calendar))
            Assert.Equal("Vacation - Laura Weber", appointment.Subject)
            Assert.Equal(vacation.EntryStart.Date, appointment.Start)
            Assert.Equal(Redemption.rdoBusyStatus.olOutOfOffice, appointment.BusyStatus)
            ' The application mail is a file in the account's Sent Items; exactly one must exist
            ' and it must name the leader.
            Dim mail = Assert.Single(Directory.GetFiles(Path.Combine(MailStore, "laura.weber@example.com", "Sent Items")))
            Assert.Contains("michael.fischer@example.com", File.ReadAllText(mail))
            ' A sent message no longer counts as unsent, so a repeated sync would not send it
            ' again.
            Assert.Empty(UM4.GetUnsentMessagesOfUser(Laura))

            ' The change is saved under the administrator, then user 5 logs on again before the
            ' next sync.
            Assert.True(UM4.AuthenticateUser(0UL, "admin", String.Empty))
            ' One day shorter, so the replaced appointment's end date shows the change.
            vacation.EntryEnd = vacation.EntryEnd.AddDays(-1)
            Assert.NotEqual(0UL, UM4.SetCalendarEntry(vacation, "CHANGE", False))
            Assert.True(UM4.AuthenticateUserByExchangeID(session.CurrentUser.Address, String.Empty))
            main.SyncOutlook()
            Assert.Equal(vacation.EntryEnd.Date, Assert.Single(Appointments(calendar)).End.Date)

            ' The cancellation is saved while user 5 is still logged on; the sync then removes the
            ' appointment and leaves the calendar empty.
            Assert.NotEqual(0UL, UM4.SetCalendarEntry(vacation, "CANCELATION", False))
            main.SyncOutlook()
            Assert.Empty(Appointments(calendar))
        End Using
    End Sub

    ''' <summary>
    ''' Without the global synchronisation a unit without calendar opens quietly, and the calendar
    ''' picked for it in Outlook is stored with its store.
    ''' </summary>
    <Fact>
    Public Sub UnitCalendar_PickedInOutlook_IsStoredWithItsStore()
        UM4.SetGlobalParameter("GLOBAL_SYNCHRONIZATION", "0")
        Query("UPDATE OrganisationalUnit SET exchangeFolderID = NULL, exchangeStoreID = NULL WHERE organisationalUnitID = 2")
        ' Matches only forms whose exact type is Form, so the unit dialog is left open while the
        ' folder picker is answered: Sales under Public Folders is selected and OK set before the
        ' answerer closes it.
        Using answerer As New Answerer(DialogResult.OK, GetType(Form)) With {.Inspect = Sub(picker)
                                                                                          Dim folders = picker.Controls.OfType(Of TreeView)().Single()
                                                                                          folders.SelectedNode = folders.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Public Folders").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Sales")
                                                                                          picker.DialogResult = DialogResult.OK
                                                                                      End Sub},
              unit As New Urlaubsmanager4.FormSetOrganisationalUnit With {.OrgUnit = UM4.GetOrganisationalUnitByIDLight(2)}
            unit.Show()
            Press(unit, "btnMapiCalendar_Click")
            ' The chosen folder is shown as its path, with names joined by a backslash.
            Assert.Equal("Public Folders\Sales", CType(Member(unit, "txtMapiCalendar"), Control).Text)
            Press(unit, "btnSave_Click")
            Assert.Empty(answerer.Messages)
        End Using
        Dim session = RedemptionLoader.new_RDOSession()
        session.Logon()
        Dim sales = UM4.GetOrganisationalUnitByIDLight(2)
        ' ExchangeCalendar holds the folder's entry ID; the saved store ID must equal the store of
        ' that folder.
        Dim calendar = session.GetFolderFromID(sales.ExchangeCalendar)
        Assert.Equal("Sales", calendar.Name)
        Assert.Equal(calendar.StoreID, UM4.GetOrgUnitExStoreID(sales))
    End Sub

    ''' <summary>
    ''' With the global synchronisation and the Exchange server set, the unit dialog offers the
    ''' public calendars that the main window read from the server; the one chosen for Development
    ''' gets the approved entries of its members when they synchronise.
    ''' </summary>
    <Fact>
    Public Sub UnitCalendar_ChosenFromThePublicFolders_GetsTheMembersEntries()
        ' Synchronisation on with an EWS server, so the main window reads the public folders from
        ' the server and the unit dialog offers them in a combo box.
        UM4.SetGlobalParameter("GLOBAL_SYNCHRONIZATION", "1")
        UM4.SetGlobalParameter("EWS_SERVER", "mail.example.com")
        Query("UPDATE CalendarEntryType SET doExchangeEntry = 1 WHERE calendarEntryTypeID = 7")
        UM4.ClearCache()
        ' Runs from the start of 14 September to the last second of 15 September of the current
        ' year.
        Dim trip As New EvroLor.Utils.CalendarEntry(New Date(Date.Today.Year, 9, 14), New Date(Date.Today.Year, 9, 15, 23, 59, 59)) With {
            .Type = UM4.GetCalendarEntryTypeByID(7), .User = UM4.GetUserLight(Laura)}
        ' CREATE returns the new entry's ID; it is stored back so the approval refers to the same
        ' entry.
        trip.ID = UM4.SetCalendarEntry(trip, "CREATE", False)
        Assert.NotEqual(0UL, UM4.SetCalendarEntry(trip, "APPROVAL", False))

        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            ' The unit dialog reads the public folders from the program's main window, so this
            ' instance is put in that field.
            SetMember(ProgramModule, "FormUrlaubsManager", main)
            Dim waited = Stopwatch.StartNew()
            ' The folders arrive in the background; polling every 100 ms for up to 20 s, and a
            ' timeout leaves the list short so the assertion below fails.
            While main.ExchangePublicFolders.Count < 2 AndAlso waited.Elapsed.TotalSeconds < 20
                Threading.Thread.Sleep(100)
            End While
            Using unit As New Urlaubsmanager4.FormSetOrganisationalUnit With {.OrgUnit = UM4.GetOrganisationalUnitByIDLight(3)}
                unit.Show()
                Dim folders = CType(Member(unit, "cboPublicFolders"), ComboBox)
                Assert.Equal({"Development", "Sales"}, folders.Items.Cast(Of DevComponents.DotNetBar.ComboBoxItem)().Select(Function(i) i.Text))
                ' Index 0 is Development, which becomes unit 3's calendar on save.
                folders.SelectedIndex = 0
                Press(unit, "btnSave_Click")
            End Using

            UM4.SetUserSettings(Laura, "UM4_SynchronizeCalendar", "True")
            ' Messages off, so this sync only writes the calendar entries.
            UM4.SetUserSettings(Laura, "UM4_SynchronizeMessages", "False")
            Assert.True(UM4.AuthenticateUser(Laura, "demo", String.Empty))
            main.SyncOutlook()
        End Using
        Dim session = RedemptionLoader.new_RDOSession()
        session.Logon()
        ' Unit 3's calendar must hold just the approved trip.
        Dim appointment = Assert.Single(Appointments(session.GetFolderFromID(UM4.GetOrganisationalUnitByIDLight(3).ExchangeCalendar)))
        Assert.Equal("Business trip - Laura Weber", appointment.Subject)
    End Sub
End Class
