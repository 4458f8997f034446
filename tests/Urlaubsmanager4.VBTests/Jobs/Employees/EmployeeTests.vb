Imports System.Windows.Forms
Imports EvroLor.AbsenceManagement
Imports EvroLor.Utils
Imports Urlaubsmanager4

' The employees, as the administrator does it on the demo company: the user
' administration with its list, FormSetUser, FormEmployeeinformation, the hidden employees,
' restoring a deleted employee, custom fields of an entry type, the employee information panel
' and the directory screens on a machine without a domain.
Public Class EmployeeTests
    Implements IClassFixture(Of DemoCompany)

    Private ReadOnly _db As DemoCompany

    Public Sub New(db As DemoCompany)
        _db = db
        DemoCompany.LogOn(db.ConnectionString)
    End Sub

    Private Shared ReadOnly Property UM4 As AbsenceManager
        Get
            Return DemoCompany.UM4
        End Get
    End Property

    Private Shared Function Ctl(target As Object, name As String) As Control
        Return CType(DemoCompany.Member(target, name), Control)
    End Function

    Private Shared Function Items(list As Object) As IEnumerable(Of ListViewItem)
        Return CType(list, ListView).Items.Cast(Of ListViewItem)()
    End Function

    ''' <summary>
    ''' "Add employee" on a unit of the administration's tree: FormSetUser and then the year data
    ''' of the new employee are filled in; he is listed in his unit and logs on with his password.
    ''' </summary>
    <Fact>
    Public Sub NewEmployee_AddedToAUnit_IsListedStoredAndLogsOn()
        Using host As New Form(), admin As New PanelUserAdministration(),
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      If TypeOf d Is FormSetUser Then
                                                                          Ctl(d, "txtFirstName").Text = "Max"
                                                                          Ctl(d, "txtSurname").Text = "Neumann"
                                                                          Ctl(d, "txtPassword").Text = "secret"
                                                                          DemoCompany.Press(d, "btnSave_Click")
                                                                      ElseIf TypeOf d Is FormEmployeeinformation Then
                                                                          CType(d, FormEmployeeinformation).AnnualLeave = 25D
                                                                          DemoCompany.Press(d, "btnSave_Click")
                                                                      Else
                                                                          d.Close()
                                                                      End If
                                                                  End Sub)
            host.Controls.Add(admin)
            host.Show()
            admin.tvOrganisation.SelectedUnit = New OrganisationalUnit(3, "Development")
            DemoCompany.Invoke(admin.tvOrganisation, "AddEmployeeToolStripMenuItem_Click", Nothing, EventArgs.Empty)

            Assert.Contains("Neumann", Items(DemoCompany.Member(DemoCompany.Member(admin, "lstUsers"), "lstvUserList")).Select(Function(i) i.SubItems(2).Text))
        End Using

        Dim max As AbsenceUser = UM4.GetUser(UM4.GetUserList(1).Single(Function(u) u.SurName = "Neumann").ID, False, False, False, False)
        Assert.Equal(3, max.OrgUnit.ID)
        Assert.Equal(30D, max.DefaultAnnualLeave)
        Assert.Equal(25D, CDec(_db.Query("SELECT annualLeave FROM VacationLimit WHERE userID = " & max.ID & " AND vacationYear = " & Date.Today.Year)))
        Assert.Equal(5, max.WorkDays.Where(Function(d) d.WorkTime > 0).Count())
        Assert.True(UM4.AuthenticateUser(max.ID, "secret", ""))
    End Sub

    ''' <summary>
    ''' Saving an employee who is given a skill that she had not yet keeps her password, her gender
    ''' and her default expiry day (31 March, before the current year that the date field offers);
    ''' passwords are stored encrypted, and an employee without one cannot log on with a password.
    ''' </summary>
    <Fact>
    Public Sub ExistingEmployee_SavedWithANewSkill_KeepsPasswordAndExpiry_AndOneWithoutPasswordIsRefused()
        Using f As New FormSetUser(UM4.GetUserLight(5UL)), answer As New DemoCompany.Answerer(DialogResult.No, Sub(d) d.Close())
            f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
            f.Show()
            Assert.Equal("demo", Ctl(f, "txtPassword").Text)
            Dim french = CType(DemoCompany.Member(f, "tvSkillCheck"), DevComponents.AdvTree.AdvTree).Nodes.Find("French", True)(0)
            CType(french.Cells(1).HostedControl, NumericUpDown).Value = 50
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.Equal(50, CInt(_db.Query("SELECT knowledge FROM User_has_Skill WHERE userID = 5 AND skillID = 2")))

        Assert.Equal(New Date(1900, 3, 31), UM4.GetUser(5UL, False, False, False, False).DefaultVacationExpiryDate)
        Assert.Equal(Gender.Female, UM4.GetUser(5UL, False, False, False, False).Gender)
        Assert.NotEqual("demo", _db.Query("SELECT loginPassword FROM [User] WHERE userID = 5"))
        Assert.True(UM4.AuthenticateUser(5UL, "demo", ""))

        _db.Query("UPDATE [User] SET loginPassword = NULL WHERE userID = 1")
        Dim message As String = String.Empty
        Assert.False(UM4.AuthenticateUser(1UL, String.Empty, message))
        Assert.Equal("The user has no password.", message)
    End Sub

    ''' <summary>
    ''' Julia's entry on 1 July this year moves to 1 February next year: her leave of this year,
    ''' which she is no longer employed in, is adjusted to none, and next year's to its share.
    ''' </summary>
    <Fact>
    Public Sub EntryDateMovedIntoNextYear_AdjustsTheLeaveOfBothYears()
        Dim year As Integer = Date.Today.Year
        _db.Query("UPDATE [User] SET entryDate = '" & year & "0701' WHERE userID = 3")
        UM4.EnsureVacationYearsForUser(UM4.GetUserLight(3UL), year, year + 1)
        Using f As New FormSetUser(UM4.GetUserLight(3UL)),
              answer As New DemoCompany.Answerer(DialogResult.Yes, Sub(d)
                                                                       If TypeOf d Is FormEmployeeinformation Then DemoCompany.Press(d, "btnSave_Click") Else d.Close()
                                                                   End Sub)
            f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
            f.Show()
            CType(Ctl(f, "dtiDateOfEntry"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = New Date(year + 1, 2, 1)
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.Equal(0D, CDec(_db.Query("SELECT annualLeave FROM VacationLimit WHERE userID = 3 AND vacationYear = " & year)))
        Assert.Equal(27.5D, CDec(_db.Query("SELECT annualLeave FROM VacationLimit WHERE userID = 3 AND vacationYear = " & (year + 1))))
    End Sub

    ''' <summary>
    ''' "Apply to all years" of the annual leave and of the expiry day, for an employee who has no
    ''' leave years yet, stores them as his defaults.
    ''' </summary>
    <Fact>
    Public Sub AppliedToAllYears_ForAnEmployeeWithoutLeaveYears_AreStoredAsHisDefaults()
        _db.Query("DELETE FROM VacationLimit WHERE userID = 1 AND vacationYear <> 1900")
        Using f As New FormSetUser(UM4.GetUserLight(1UL)), answer As New DemoCompany.Answerer(DialogResult.Yes)
            f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
            f.Show()
            CType(Ctl(f, "numAnnualLeave"), NumericUpDown).Value = 28
            DemoCompany.Press(f, "btnApplyAnnualLeaveToAllYears_Click")
            CType(Ctl(f, "dtiVacationExpiryDate"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = New Date(Date.Today.Year, 4, 30)
            DemoCompany.Press(f, "btnApplyExpiryDateToAllYears_Click")
        End Using
        Assert.Equal(28D, CDec(_db.Query("SELECT annualLeave FROM VacationLimit WHERE userID = 1 AND vacationYear = 1900")))
        Assert.Equal(New Date(1900, 4, 30), CDate(_db.Query("SELECT vacationExpiry FROM VacationLimit WHERE userID = 1 AND vacationYear = 1900")))
    End Sub

    ''' <summary>
    ''' An employee of a unit that is not listed first, opened from the user administration's list,
    ''' shows his own unit; saving keeps him in it, and his row keeps his personal number.
    ''' </summary>
    <Fact>
    Public Sub EmployeeOfALaterListedUnit_OpensAndStaysInHisUnit()
        Dim shownUnit As String = Nothing
        Using host As New Form(), admin As New PanelUserAdministration(),
              answer As New DemoCompany.Answerer(DialogResult.No, Sub(d)
                                                                      If TypeOf d Is FormSetUser Then
                                                                          shownUnit = Ctl(d, "cboOrganisationalUnit").Text
                                                                          DemoCompany.Press(d, "btnSave_Click")
                                                                      Else
                                                                          d.Close()
                                                                      End If
                                                                  End Sub)
            host.Controls.Add(admin)
            host.Show()
            admin.tvOrganisation.SelectedUnit = New OrganisationalUnit(2, "Sales")
            Dim row = Items(DemoCompany.Member(DemoCompany.Member(admin, "lstUsers"), "lstvUserList")).Single(Function(i) CType(i.Tag, AbsenceUser).ID = 2UL)
            row.Selected = True
            DemoCompany.Invoke(admin, "lstUsers_UserEditRequested", row.Tag)
            Assert.Equal("Sales", shownUnit)
            Assert.Equal("1002", row.SubItems(3).Text)
        End Using
        Assert.Equal(2, UM4.GetUser(2UL, False, False, False, False).OrgUnit.ID)
    End Sub

    Private Shared Sub Check(list As Object, userID As ULong)
        Items(list).Single(Function(i) CType(i.Tag, AbsenceUser).ID = userID).Checked = True
    End Sub

    ''' <summary>
    ''' An employee moved to the hidden list is hidden; a search lists him there, and moving him
    ''' back shows him again.
    ''' </summary>
    <Fact>
    Public Sub HiddenEmployees_MovedAndFoundBySearch()
        Using f As New FormHiddenEmployees()
            f.Show()
            Check(DemoCompany.Member(f, "lstEmployees"), 6UL)
            DemoCompany.Press(f, "btnRight_Click")
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.Contains(6UL, UM4.GetUserList(0).Select(Function(u) u.ID))
        Assert.DoesNotContain(6UL, UM4.GetUserList(1).Select(Function(u) u.ID))

        Using f As New FormHiddenEmployees()
            f.Show()
            Ctl(f, "txtSearch").Text = "Hoff*"
            DemoCompany.Press(f, "btnSearch_Click")
            Assert.Empty(Items(DemoCompany.Member(f, "lstEmployees")))
            Assert.Equal({"Stefan Hoffmann"}, Items(DemoCompany.Member(f, "lstHiddenEmployees")).Select(Function(i) i.Text))
            Check(DemoCompany.Member(f, "lstHiddenEmployees"), 6UL)
            DemoCompany.Press(f, "btnLeft_Click")
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.Contains(6UL, UM4.GetUserList(1).Select(Function(u) u.ID))
    End Sub

    ''' <summary>
    ''' "Hidden" chosen in an employee's properties hides him, "Visible" shows him again.
    ''' </summary>
    <Fact>
    Public Sub Employee_HiddenInHisProperties_IsHiddenUntilShownAgain()
        For Each hidden In {True, False}
            Using f As New FormSetUser(UM4.GetUserLight(6UL)), answer As New DemoCompany.Answerer(DialogResult.No, Sub(d) d.Close())
                f.SetAvailableUnits(UM4.AuthOrgUnits.FlattenTree(True))
                f.Show()
                CType(Ctl(f, If(hidden, "rbtnHidden", "rbtnUserVisible")), RadioButton).Checked = True
                DemoCompany.Press(f, "btnSave_Click")
            End Using
            Assert.Equal(hidden, Not UM4.GetUserList(1).Any(Function(u) u.ID = 6UL))
        Next
    End Sub

    ''' <summary>
    ''' An employee deleted with the Delete key in the list is offered by "Restore user" and comes
    ''' back into the list with his password.
    ''' </summary>
    <Fact>
    Public Sub DeletedEmployee_IsRestoredWithHisPassword()
        Using host As New Form(), admin As New PanelUserAdministration()
            host.Controls.Add(admin)
            host.Show()
            admin.tvOrganisation_SelectedUnitChanged(Nothing)
            Dim list As Object = DemoCompany.Member(admin, "lstUsers")
            Dim view As Object = DemoCompany.Member(list, "lstvUserList")
            Items(view).Single(Function(i) CType(i.Tag, AbsenceUser).ID = 2UL).Selected = True
            Using answer As New DemoCompany.Answerer(DialogResult.Yes)
                DemoCompany.Invoke(list, "lstvUserList_PreviewKeyDown", view, New PreviewKeyDownEventArgs(Keys.Delete))
            End Using
            Assert.DoesNotContain(2UL, Items(view).Select(Function(i) CType(i.Tag, AbsenceUser).ID))
            Assert.Contains(2UL, UM4.GetDeletedUserList().Select(Function(u) u.ID))

            Using answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                          Check(DemoCompany.Member(d, "lstDeletedUsers"), 2UL)
                                                                          DemoCompany.Press(d, "btnSave_Click")
                                                                      End Sub)
                DemoCompany.Press(admin, "btnRestoreUser_Click")
            End Using
            Assert.Contains(2UL, Items(view).Select(Function(i) CType(i.Tag, AbsenceUser).ID))
        End Using
        Assert.True(UM4.AuthenticateUser(2UL, "demo", ""))
    End Sub

    ''' <summary>
    ''' A list field added to an entry type in FormCustomFields is stored with its values, and the
    ''' entry dialog's field panel offers them.
    ''' </summary>
    <Fact>
    Public Sub CustomField_AddedToAnEntryType_OffersItsValues()
        Dim trip As CalendarEntryType = UM4.GetCalendarEntryTypes().Cast(Of CalendarEntryType)().First(Function(t) t.AbsName = "Business trip")
        Using f As New FormCustomFields With {.CalType = trip, .ShowTypeProperties = False},
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      CallByName(DemoCompany.Member(d, "rbtnListValue"), "Checked", CallType.Let, True)
                                                                      DemoCompany.Invoke(d, "AddNewItem", "Paris")
                                                                      DemoCompany.Invoke(d, "AddNewItem", "Berlin")
                                                                      Ctl(d, "txtName").Text = "Destination"
                                                                      DemoCompany.Press(d, "btnSave_Click")
                                                                  End Sub)
            f.Show()
            DemoCompany.Press(f, "btnAdd_Click")
            DemoCompany.Press(f, "btnSave_Click")
        End Using

        Dim field As CustomField = UM4.GetUserDefinedFields(trip).Cast(Of CustomField)().Single()
        Assert.Equal("Destination", field.Name)
        Assert.Equal("LISTVALUE", field.UDFClass)
        Using host As New Form(), panel As New PanelUserDefinedField(field)
            host.Controls.Add(panel)
            host.Show()
            Assert.Equal({"Berlin", "Paris"}, CType(DemoCompany.Member(panel, "cboListValue"), ComboBox).Items.Cast(Of String)())
            panel.Value = "Paris"
            Assert.Equal("Paris", panel.Value)
        End Using
    End Sub

    ''' <summary>
    ''' The annual leave in the employee information panel is changed by a double-click on its row.
    ''' </summary>
    <Fact>
    Public Sub EmployeeInformation_AnnualLeaveChangedInThePanel()
        Using host As New Form(), panel As New PanelEmployeeInformation(),
              answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      CType(d, FormLeaveCharge).Val = 27D
                                                                      DemoCompany.Press(d, "btnOK_Click")
                                                                  End Sub)
            host.Controls.Add(panel)
            host.Show()
            panel.SetRangeForCalc(New Date(Date.Today.Year, 1, 1), New Date(Date.Today.Year, 12, 31))
            panel.SelectedUser = UM4.GetUserLight(4UL)
            Dim grid = CType(DemoCompany.Member(panel, "dgxEmployeeInformations"), DataGridView)
            Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Tag) = "SetYearLeave")
            row.Selected = True
            DemoCompany.Invoke(panel, "dgxEmployeeInformations_CellContentDoubleClick", grid, New DataGridViewCellEventArgs(1, row.Index))
        End Using
        Assert.Equal(27D, CDec(_db.Query("SELECT annualLeave FROM VacationLimit WHERE userID = 4 AND vacationYear = " & Date.Today.Year)))
    End Sub

    ''' <summary>
    ''' Without a directory server the user browser finds no domain and no account, OK keeps it
    ''' open, "no user" returns an empty choice; a server typed into the log-on gives no domain,
    ''' and an account's fields read empty.
    ''' </summary>
    <Fact>
    Public Sub Directory_WithoutADomain_OffersNothingToImport()
        Using browser As New fUserBrowser()
            browser.Show()
            DemoCompany.Press(browser, "btnSearch_Click")
            Assert.Empty(Items(DemoCompany.Member(browser, "ListView1")))
            DemoCompany.Press(browser, "btnOK_Click")
            Assert.Equal(DialogResult.None, browser.DialogResult)
            DemoCompany.Press(browser, "Button2_Click")
            Assert.Equal(DialogResult.OK, browser.DialogResult)
            Assert.True(String.IsNullOrEmpty(browser.SelectedSID))
        End Using

        Using answer As New DemoCompany.Answerer(DialogResult.OK, Sub(d)
                                                                      Ctl(d, "ComboBox1").Text = "dc01"
                                                                      d.DialogResult = DialogResult.OK
                                                                  End Sub)
            Dim adTool As Type = GetType(FormSetUser).Assembly.GetType("Urlaubsmanager4.ADTool")
            Assert.Null(adTool.GetMethod("ConnectAD").Invoke(Nothing, {New ADDomainEntry()}))
        End Using
        Using f As New FormSetUser()
            Assert.Equal(String.Empty, f.GetLDAPField("S-1-5-21-1-2-3-1001", "givenName"))
        End Using
    End Sub
End Class
