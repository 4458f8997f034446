Imports System.Drawing
Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports EvroLor.Utils

Namespace Jobs.Settings

    ''' <summary>
    ''' Global settings, on the demo company as the administrator changes them: the settings
    ''' panel with the company's working week, user fields and skills; entry types; extended
    ''' notifications; the local settings with their theme.
    ''' </summary>
    Public Class GlobalSettingsTests
        Implements IClassFixture(Of SqlServerStandIn)

        Private ReadOnly _cs As String

        Public Sub New(sql As SqlServerStandIn)
            _cs = DemoCompany.Open(sql)
        End Sub

        ''' <summary>Switches, leave defaults and a working Saturday of four hours, saved by the panel.</summary>
        <Fact>
        Public Sub GlobalSettings_Save_StoresParametersAndTheCompanyWeek()
            Using panel As New PanelGlobalSettings(), host As Form = Hosted(panel)
                Ctl(Of SwitchButton)(panel, "sbtnAutoUpdate").Value = True
                Ctl(Of SwitchButton)(panel, "sbtnNotifyAllALs").Value = True
                Ctl(Of NumericUpDown)(panel, "numAnnualLeave").Value = 28
                Ctl(Of ComboBox)(panel, "cboExpirationMonth").SelectedIndex = 5
                Ctl(Of ComboBox)(panel, "cboExpirationDay").SelectedIndex = 29
                Dim week As PanelPeriodicWorkingDay = Ctl(Of PanelPeriodicWorkingDay)(panel, "PeriodicWorkingDay1")
                Ctl(Of SwitchButton)(week, "sbtnSaturday").Value = True
                Ctl(Of Control)(week, "txtManSaturday").Text = "4"
                Raise(panel, "btnSave_Click")
            End Using

            Assert.Equal({"0", "1", "28", "06-30"}, {"DISABLE_AUTOMATIC_UPDATES", "NOTIFY_ALL_ALS", "ANNUAL_LEAVE", "ANNUAL_LEAVE_EXPIRATION"}.Select(Function(p) UM4.GetGlobalParameter(p)))
            Assert.Equal({"1|480", "2|480", "3|480", "4|480", "5|480", "6|240"}, Rows(_cs, "SELECT weekDayID, workTime FROM OrganisationalUnitWorkDay WHERE organisationalUnitID = 0 ORDER BY weekDayID"))
        End Sub

        ''' <summary>
        ''' The company renamed on the settings panel: the main window's time line, reloading its root
        ''' name on the panel's event, gives the new name to the company's row only.
        ''' </summary>
        <Fact>
        Public Sub GlobalSettings_RenamedCompany_NamesOnlyTheCompanyRow()
            Dim timeLine As New EvroLor.Controls.TimeLine With {.Manager = UM4}
            AddHandler timeLine.SelectedUserChanged, Sub(u)
                                                     End Sub
            timeLine.OrgUnits.Add(UM4.GetOrganisationalUnitByID(0))
            timeLine.OrgUnits.Add(UM4.GetOrganisationalUnitByID(2))
            timeLine.FullReload()
            Using panel As New PanelGlobalSettings(), host As Form = Hosted(panel)
                AddHandler panel.RootUnitRenamed, AddressOf timeLine.ReloadRootName
                Ctl(Of Control)(panel, "txtOrgName").Text = "Acme"
                Raise(panel, "btnSave_Click")
            End Using

            Assert.Equal({"Acme", "Sales"}, timeLine.OrgUnits.Cast(Of EvroLor.UserManagement.OrganisationalUnit).Select(Function(u) u.Name))
        End Sub

        ''' <summary>On a window lower than the panel, the extended page scrolls to the automatic updates.</summary>
        <Fact>
        Public Sub GlobalSettings_PanelLowerThanItsExtendedPage_ScrollsToTheAutomaticUpdates()
            Using panel As New PanelGlobalSettings(), host As Form = Hosted(panel)
                host.Size = New Size(1000, 600)
                Dim extended As ScrollableControl = Ctl(Of ScrollableControl)(panel, "tcpExtended")
                Ctl(Of TabControl)(panel, "tabControlGlobalSettings").SelectedTab = CType(extended, TabPage)
                Assert.True(ScrollsIntoView(extended, Ctl(Of Control)(panel, "sbtnAutoUpdate")))
            End Using
        End Sub

        ''' <summary>A user field and a skill added on the user fields page are stored with the panel.</summary>
        <Fact>
        Public Sub GlobalSettings_NewUserFieldAndSkill_AreStored()
            Using panel As New PanelGlobalSettings(), host As Form = Hosted(panel)
                Dim fields As AdvTree = Ctl(Of AdvTree)(panel, "tvGSUserFieldsInformations")
                fields.SelectedNode = fields.Nodes.Find("nCustom", False)(0)
                Raise(panel, "btnAddAttribute_Click")
                Raise(panel, "tvGSUserFieldsInformations_AfterCellEditComplete", fields, New CellEditEventArgs(fields.SelectedNode.Cells(0), "Shoe size"))
                Assert.Equal("Shoe size", fields.SelectedNode.Text)

                Dim skills As AdvTree = Ctl(Of AdvTree)(panel, "tvSkillCheck")
                skills.SelectedNode = skills.FindNodeByText("Languages", True)
                Raise(panel, "btnAddSkill_Click")
                skills.SelectedNode.Text = "Spanish"
                Raise(panel, "tvSkillCheck_AfterCellEditComplete", skills, New CellEditEventArgs(skills.SelectedNode.Cells(0), "Spanish"))
                Raise(panel, "btnSave_Click")
            End Using

            Assert.Equal({"Shoe size"}, Rows(_cs, "SELECT userAttributeName FROM UserAttribute WHERE locked = 0"))
            Assert.Equal({"1|True"}, Rows(_cs, "SELECT skillCategoryID, enabled FROM Skill WHERE skill = @p0", "Spanish"))
        End Sub

        ''' <summary>A new entry type of the sickness class, stored and shown again for editing.</summary>
        <Fact>
        Public Sub EntryTypes_NewType_RoundTrip()
            Dim savedID As Integer
            Using form As New FormEntryTypeManagement()
                AddHandler form.TypeSaved, Sub(id) savedID = id
                form.Show()
                Ctl(Of Control)(form, "txtTypeName").Text = "Quarantine"
                Ctl(Of Control)(form, "txtAbbreviation").Text = "Q"
                Ctl(Of CheckBox)(form, "chkClassSick").Checked = True
                Ctl(Of ComboBox)(form, "cboCollisionDetection").SelectedIndex = 2
                Raise(form, "btnSave_Click")
            End Using

            Dim stored As CalendarEntryType = UM4.GetCalendarEntryTypeByID(savedID)
            Assert.Equal({"Quarantine", "Q", "SICKNESS", "CRITICAL"}, {stored.AbsName, stored.ShortName, stored.CalClass, stored.CollisionTypeX})
            Assert.True(stored.IsAbsence)
            Using form As New FormEntryTypeManagement With {.EntryType = stored}
                form.Show()
                Assert.True(Ctl(Of CheckBox)(form, "chkClassSick").Checked)
                Assert.Same(Ctl(Of Object)(form, "cbiCritical"), Ctl(Of ComboBox)(form, "cboCollisionDetection").SelectedItem)
                Assert.Equal("Q", Ctl(Of Control)(form, "txtAbbreviation").Text)
            End Using
        End Sub

        ''' <summary>Without the overtime module the selection offers no overtime types; OK hands on the chosen one.</summary>
        <Fact>
        Public Sub SelectEntryType_WithoutOvertimeModule_OffersNoOvertime()
            UM4.SetGlobalParameter("OVERTIME_MODULE", "0")
            Dim chosen As CalendarEntryType = Nothing
            Using form As New FormSelectCalendarEntryType()
                AddHandler form.saved, Sub(ct) chosen = ct
                form.Show()
                Dim offered As ListViewItem() = Ctl(Of ListView)(form, "lstAbsences").Items.Cast(Of ListViewItem).ToArray()
                Assert.DoesNotContain(offered, Function(i) CType(i.Tag, CalendarEntryType).IsOvertime)
                offered.First(Function(i) i.Text = "Sickness").Selected = True
                Raise(form, "btnOK_Click")
            End Using

            Assert.Equal("Sickness", chosen.AbsName)
        End Sub

        ''' <summary>
        ''' A user's mail on approved vacation in Development: four rules a type come back, and the
        ''' stored rule is ticked again when the rules are edited.
        ''' </summary>
        <Fact>
        Public Sub ExtendedNotifications_RulesOfAUser_RoundTrip()
            Dim unit As EvroLor.UserManagement.OrganisationalUnit = UM4.GetOrganisationalUnitByID(3)
            Dim saved As ExtendedNotificationRuleList = Nothing
            Using form As New FormExtendedNotifications With {.OrgUnit = unit, .NewUser = UM4.GetUserLight(5)}
                AddHandler form.Saved, Sub(rules, newMode) saved = rules
                form.Show()
                Ctl(Of DataGridView)(form, "dgridRules").Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Tag, CalendarEntryType).AbsName = "Vacation").Cells(2).Value = True
                Raise(form, "btnSave_Click")
            End Using

            Assert.Equal(4 * UM4.GetCalendarEntryTypes().Count, saved.Count)
            Assert.Equal({"Vacation APPROVAL"}, saved.Where(Function(r) r.SendMail).Select(Function(r) r.Type.AbsName & " " & r.Status))
            For Each rule As ExtendedNotificationRule In saved
                UM4.SetExtendedNotification(rule.User, rule.OrgUnit, rule.Type, rule.Status, rule.SendMail)
            Next
            Using form As New FormExtendedNotifications With {.OrgUnit = unit, .OldList = UM4.GetExtendedNotificationList(unit)}
                form.Show()
                Dim vacation As DataGridViewRow = Ctl(Of DataGridView)(form, "dgridRules").Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Tag, CalendarEntryType).AbsName = "Vacation")
                Assert.Equal({False, True, False, False}, Enumerable.Range(1, 4).Select(Function(c) CBool(vacation.Cells(c).Value)))
            End Using
        End Sub

        ''' <summary>
        ''' Sorting by personal number and the green theme, chosen in the local settings: stored as
        ''' the user's settings, the theme applied and the main window told to sort again.
        ''' </summary>
        <Fact>
        Public Sub LocalSettings_Ok_StoresSortAndTheme()
            Dim reload As Boolean() = Nothing
            Using form As New FormMiscellaneous()
                AddHandler form.Reload, Sub(colorChanged, sortChanged) reload = {colorChanged, sortChanged}
                form.Show()
                Ctl(Of DevComponents.DotNetBar.CheckBoxItem)(form, "chkSortPersNr").Checked = True
                Ctl(Of ComboBox)(form, "cboThemes").SelectedItem = Ctl(Of Object)(form, "ciThemeGreen")
                Raise(form, "btnOk_Click")
            End Using

            Assert.Equal({False, True}, reload)
            Assert.Equal({"True", "GREEN"}, {UM4.GetUserSettings(0, "UM4_SortByPersNr"), UM4.GetUserSettings(0, "UM4_UM4Theme")})
            Assert.Equal(Color.Green, ThemeManager.Instance.CurrentUM4Theme.PrimaryColor)
        End Sub
    End Class
End Namespace
