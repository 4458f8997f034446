Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.Utils

Namespace Jobs.Settings

    ''' <summary>
    ''' Holidays and date lists, on the demo company (Germany with its region Bavaria, the
    ''' date bar "Trade fair" shown by the company): the holidays panel, its regions, the date bar
    ''' manager and the download of date bars.
    ''' </summary>
    Public Class HolidaysAndDateListsTests
        Implements IClassFixture(Of SqlServerStandIn)

        Private ReadOnly _cs As String

        Public Sub New(sql As SqlServerStandIn)
            _cs = DemoCompany.Open(sql)
        End Sub

        Private Shared Function SelectList(panel As PanelHolidays, name As String) As AdvTree
            Dim tree As AdvTree = Ctl(Of AdvTree)(panel, "tvCountriesRegions")
            tree.SelectedNode = tree.FindNodeByText(name, True)
            Return tree
        End Function

        ''' <summary>A holiday two days before Easter Sunday, added to Germany; Bavaria has it too.</summary>
        <Fact>
        Public Sub Holidays_EasterHolidayOfACountry_IsStoredWithItsRule()
            Using panel As New PanelHolidays(), host As Form = Hosted(panel)
                SelectList(panel, "Germany")
                Raise(panel, "btnDateNew_Click")
                Ctl(Of Control)(panel, "txtName").Text = "Good Friday"
                Ctl(Of RadioButton)(panel, "rbtnEaster").Checked = True
                Ctl(Of NumericUpDown)(panel, "numEasterDays").Value = 2
                Ctl(Of SwitchButton)(panel, "sbtnEasterPlusMinus").Value = False
                Ctl(Of RadioButton)(panel, "rbtnHolidayNoDeduction").Checked = True
                Raise(panel, "btnSaveHoliday_Click")
            End Using

            Dim goodFriday As CalendarDate = UM4.GetHolidays().Single(Function(l) l.DateListName = "Germany").Dates.Single(Function(d) d.Name = "Good Friday")
            Assert.Equal(New Date(2026, 4, 3), goodFriday.GetHolidayValue(2026))
            Assert.Equal(0D, goodFriday.VacationSubtractionValue)
            Assert.Contains(UM4.GetHolidayListOfUser(UM4.GetUserLight(5)), Function(d) d.Name = "Good Friday")
        End Sub

        ''' <summary>
        ''' The second Sunday of May, a holiday counted in a month: saved, it is selected again in the
        ''' panel's list with its date in the preview year.
        ''' </summary>
        <Fact>
        Public Sub Holidays_WeekdayOfAMonth_IsShownAgainAfterSaving()
            Using panel As New PanelHolidays(), host As Form = Hosted(panel)
                Ctl(Of NumericUpDown)(panel, "numPreviewYear").Value = 2026
                SelectList(panel, "Bavaria")
                Raise(panel, "btnDateNew_Click")
                Ctl(Of Control)(panel, "txtName").Text = "Mothers Day"
                Ctl(Of RadioButton)(panel, "rbtnComplex").Checked = True
                Ctl(Of RadioButton)(panel, "rbtnIn").Checked = True
                Ctl(Of ComboBox)(panel, "cboHolidayList").SelectedIndex = 4
                Ctl(Of NumericUpDown)(panel, "numComplexWeek").Value = 2
                Ctl(Of ComboBox)(panel, "cboComplexWeekDay").SelectedIndex = 6
                Raise(panel, "btnSaveHoliday_Click")

                Dim shown As ListViewItem = Ctl(Of ListView)(panel, "lstvHolidays").SelectedItems.Cast(Of ListViewItem).Single()
                Assert.Equal("Mothers Day", shown.Text)
                Assert.Equal(New Date(2026, 5, 10).ToShortDateString(), shown.SubItems(2).Text)
            End Using
        End Sub

        ''' <summary>On a window lower than the panel, its holiday editor scrolls to its save button.</summary>
        <Fact>
        Public Sub Holidays_PanelLowerThanItsEditor_ScrollsToTheSaveButton()
            Using panel As New PanelHolidays(), host As Form = Hosted(panel)
                host.Size = New Drawing.Size(1000, 600)
                Assert.True(ScrollsIntoView(panel, Ctl(Of Control)(panel, "btnSaveHoliday")))
            End Using
        End Sub

        ''' <summary>A region made under Germany and named in the tree is stored with its country.</summary>
        <Fact>
        Public Sub Holidays_NewRegion_IsStoredUnderItsCountry()
            Using panel As New PanelHolidays(), host As Form = Hosted(panel)
                Dim tree As AdvTree = SelectList(panel, "Germany")
                Raise(panel, "btnRegNew_Click")
                Raise(panel, "tvCountriesRegions_AfterCellEdit", tree, New CellEditEventArgs(tree.SelectedNode.Cells(0), "Saxony"))
            End Using

            Dim saxony As Datelist = UM4.GetHolidays().Single(Function(l) l.DateListName = "Germany").Children.Single(Function(l) l.DateListName = "Saxony")
            Assert.Contains(saxony.GetAllDates(), Function(d) d.Name = "Christmas Day")
        End Sub

        ''' <summary>A list made with the tree's root selected and named is stored as a country of its own.</summary>
        <Fact>
        Public Sub Holidays_NewListAtTheRoot_IsStoredAsACountry()
            Using panel As New PanelHolidays(), host As Form = Hosted(panel)
                Dim tree As AdvTree = SelectList(panel, "Holidays")
                Raise(panel, "btnRegNew_Click")
                Raise(panel, "tvCountriesRegions_AfterCellEdit", tree, New CellEditEventArgs(tree.SelectedNode.Cells(0), "Austria"))
            End Using

            Assert.Contains(UM4.GetHolidays(), Function(l) l.DateListName = "Austria")
        End Sub

        ''' <summary>
        ''' A region stored when it is named keeps the days it holds, as the panel's calendar import
        ''' hands it over only then.
        ''' </summary>
        <Fact>
        Public Sub Holidays_RegionStoredWhenNamed_KeepsItsDays()
            Dim imported As New Datelist(0, "Saarland")
            imported.Dates.Add(New CalendarDate With {.Name = "Assumption Day", .DateValue = New Date(2026, 8, 15)})
            UM4.SetRegionDateList(imported)

            Assert.Equal({"Assumption Day"}, UM4.GetHolidays().Single(Function(l) l.DateListName = "Saarland").Dates.Select(Function(d) d.Name))
        End Sub

        ''' <summary>The date bar manager opens on the company, showing the trade fair bar that it has.</summary>
        <Fact>
        Public Sub Datebars_OpenedOnTheCompany_ShowItsBars()
            Using form As New FormDatebars()
                form.Show()
                Assert.Equal(0, Ctl(Of PanelOrganisationalUnits)(form, "PanelOrganisationalUnitsDatebars").SelectedUnit.ID)
                Assert.Equal({"Trade fair"}, Ctl(Of ListView)(form, "lstRight").Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            End Using
        End Sub

        ''' <summary>
        ''' The trade fair bar given to Sales, then in another session to Development: each unit keeps
        ''' the bars that it had, and the timeline's loading finds them.
        ''' </summary>
        <Fact>
        Public Sub Datebars_BarGivenToUnits_StaysWithEach()
            For Each unitID As Integer In {2, 3}
                Using form As New FormDatebars()
                    form.Show()
                    Ctl(Of PanelOrganisationalUnits)(form, "PanelOrganisationalUnitsDatebars").SelectedUnit = UM4.GetOrganisationalUnitByID(unitID)
                    Ctl(Of ListView)(form, "lstLeft").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Trade fair").Selected = True
                    Raise(form, "btnRight_Click")
                    Raise(form, "btnSave_Click")
                End Using
            Next

            Assert.Equal({"0|3", "2|3", "3|3"}, Rows(_cs, "SELECT organisationalUnitID, dateListID FROM OrganisationalUnit_has_DateList ORDER BY organisationalUnitID").ToArray())
            Assert.Equal("Trade fair", UM4.GetUserDefinedDateListsOfOrganisationalUnit(UM4.GetOrganisationalUnitByID(2)).Single().DateListName)
        End Sub

        ''' <summary>
        ''' Two new date bars, the second deleted again before saving: the first is stored, and the bars
        ''' and regions already stored stay.
        ''' </summary>
        <Fact>
        Public Sub Datebars_NewBarBesideADeletedNewOne_IsStored()
            Using form As New FormDatebars(), answer As New Global.Urlaubsmanager4.VBTests.DemoCompany.Answerer(DialogResult.Yes)
                form.Show()
                For Each name As String In {"Kept", "Dropped"}
                    Raise(form, "receiveChangedDateList", New Datelist With {.DateListName = name, .DateListType = DateListType.Datebar}, String.Empty)
                Next
                Ctl(Of ListView)(form, "lstLeft").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Dropped").Selected = True
                Raise(form, "btnDeleteDateBar_Click")
                Raise(form, "btnSave_Click")
            End Using

            Assert.Equal({"Kept", "Trade fair"}, UM4.GetUserDefinedDateLists().Select(Function(l) l.DateListName).OrderBy(Function(n) n))
            Assert.Contains(UM4.GetHolidays(), Function(l) l.DateListName = "Germany")
        End Sub

        ''' <summary>Hands keys to a control as its window does: the texts' characters as key presses, Keys as key downs.</summary>
        Private Shared Sub PressKeys(target As Control, ParamArray keys As Object())
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            For Each key As Object In keys
                If TypeOf key Is String Then
                    For Each c As Char In CStr(key)
                        GetType(Control).GetMethod("OnKeyPress", flags).Invoke(target, {New KeyPressEventArgs(c)})
                    Next
                Else
                    GetType(Control).GetMethod("OnKeyDown", flags).Invoke(target, {New KeyEventArgs(CType(key, Keys))})
                End If
            Next
        End Sub

        ''' <summary>
        ''' A new date bar item whose days are typed into its empty date inputs, the end moved on a day
        ''' with the arrow keys: the bar gets each of its days at midnight, as the calendar draws them.
        ''' </summary>
        <Fact>
        Public Sub Datebars_NewItemTypedIntoEmptyInputs_HasItsDays()
            Dim bar As Datelist = UM4.GetUserDefinedDateLists().Single(Function(l) l.DateListName = "Trade fair")
            Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Try
                Using form As New FormEditDatebar With {.DateLst = bar}
                    form.Show()
                    Ctl(Of Control)(form, "txtCaption").Text = "Typed days"
                    PressKeys(Ctl(Of Control)(form, "dtiStart"), "05", Keys.Right, "01", Keys.Right, "2026")
                    PressKeys(Ctl(Of Control)(form, "dtiEnd"), "06", Keys.Right, "01", Keys.Right, "2026", Keys.Left, Keys.Left, Keys.Up)
                    Raise(form, "btnSave_Click")
                End Using
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try

            Assert.Equal({New Date(2026, 1, 5), New Date(2026, 1, 6), New Date(2026, 1, 7)}, bar.Dates.Where(Function(d) d.Name = "Typed days").Select(Function(d) d.DateValue))
        End Sub

        ''' <summary>An item of a date bar edited to end before it starts is refused, and the bar keeps its day.</summary>
        <Fact>
        Public Sub Datebars_ItemEditedToEndBeforeItsStart_KeepsItsDays()
            Dim bar As Datelist = UM4.GetUserDefinedDateLists().Single(Function(l) l.DateListName = "Trade fair")
            Dim item As CalendarDateRange = bar.Ranges.Single()
            Using form As New FormEditDatebar With {.DateLst = bar, .OriginalCalendarDateRange = item}
                form.Show()
                Ctl(Of DevComponents.Editors.DateTimeAdv.DateTimeInput)(form, "dtiEnd").Value = item.StartDate.DateValue.AddDays(-1)
                Raise(form, "btnSave_Click")
            End Using

            Assert.Equal({item.StartDate.DateValue}, bar.Dates.Select(Function(d) d.DateValue))
        End Sub

        ''' <summary>
        ''' The date bars on offer, reached through the proxy that the machine's settings name: none
        ''' while the offer cannot be read; then the notifier's news, and a bar without links whose
        ''' days are stored when the download asked for from the status bar ends.
        ''' </summary>
        <Fact>
        Public Sub DatebarDownload_OfferedBar_IsStoredOrTheFailureShown()
            Dim failed As String = CStr(GetType(FormDatebarDownload).Assembly.GetType("Urlaubsmanager4.My.Resources.Resources").GetProperty("MSG_DownloadDatebar_SearchFail", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing))
            Using proxy As New LocalWebProxy()
                Using form As New FormDatebarDownload With {.ExistingDateLists = UM4.GetUserDefinedDateLists(), .FromRequest = True}
                    form.Show()
                    Pump(Function() Ctl(Of Control)(form, "lblStatus").Text = failed)
                    Assert.Equal(failed, Ctl(Of Control)(form, "lblStatus").Text)
                End Using

                proxy.Files("list.txt") = "#DATE%" & Date.Today.ToString("yyyy-MM-dd") & vbLf & "#DESCRIPTION%School holidays 2027" & vbLf &
                    "Trade fair%fair.ics%2026-01-01" & vbLf & "School holidays%school.ics%2026-12-01%2027" & vbLf
                proxy.Files("school.ics") = "BEGIN:VCALENDAR" & vbCrLf & "X-WR-CALNAME:School holidays" & vbCrLf & "BEGIN:VEVENT" & vbCrLf &
                    "DTSTART;VALUE=DATE:20270215" & vbCrLf & "DTEND;VALUE=DATE:20270219" & vbCrLf & "SUMMARY:Winter\; holidays" & vbCrLf & "END:VEVENT" & vbCrLf & "END:VCALENDAR" & vbCrLf
                Using notifier As New FormDatebarNotifier()
                    notifier.Show()
                    Assert.Equal("School holidays 2027", Ctl(Of Control)(notifier, "lblInfo").Text)
                End Using
                Using form As New FormDatebarDownload With {.ExistingDateLists = UM4.GetUserDefinedDateLists(), .FromRequest = True}
                    form.Show()
                    Dim offer As ListView = Ctl(Of ListView)(form, "lvDateBars")
                    Pump(Function() offer.Items.Count > 0)
                    Assert.Equal({"School holidays"}, offer.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                    offer.Items(0).Checked = True
                    Raise(form, "btnDownload_Click")
                    Assert.True(DialogResult.Yes = form.DialogResult, Ctl(Of Control)(form, "lblStatus").Text)
                End Using
            End Using

            Dim bar As Datelist = UM4.GetUserDefinedDateLists().Single(Function(l) l.DateListName = "School holidays")
            Assert.Equal(Enumerable.Range(15, 5).Select(Function(d) New Date(2027, 2, d)), bar.Dates.Select(Function(d) d.DateValue))
            Assert.All(bar.Dates, Sub(d) Assert.Equal("Winter; holidays", d.Name))
        End Sub
    End Class
End Namespace
