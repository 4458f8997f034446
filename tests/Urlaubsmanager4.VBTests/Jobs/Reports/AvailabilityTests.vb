Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Urlaubsmanager4

' Availability and staff strength: who is away and who is present, the licence overview of
' active and passive employees, and staff strength behind its licence.
Public Class AvailabilityTests
    Inherits ReportJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    Private Shared Function Names(list As Object) As String()
        Return CType(list, ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>
    ''' A day of Julia's approved leave, as the timeline's day view opens the form: she is away
    ''' with her entry, the others are present; printing all hands both lists to the report.
    ''' </summary>
    <Fact>
    Public Sub Availability_OfADay_AwayAndPresent_Printed()
        Dim day As New Date(Date.Today.Year, 2, 11)
        Using form As New FormAvailability With {.StartDate = day, .EndDate = day, .UserList = UM4.GetUserList(1)}
            form.Show()
            Assert.Equal({"Julia Wagner"}, Names(Member(form, "lstAway")))
            Assert.Equal("Skiing", CType(Member(form, "lstAway"), ListView).Items(0).SubItems(4).Text)
            Assert.Equal(5, CType(Member(form, "lstPresent"), ListView).Items.Count)

            Dim report As LocalReport = Nothing
            Using answerer As New DialogAnswerer(DialogResult.OK, Function(f)
                                                                      report = CType(Member(f, "ReportViewer"), ReportViewer).LocalReport
                                                                      f.Close()
                                                                      Return True
                                                                  End Function, GetType(FormReportViewer))
                Invoke(form, "btnPrintAll_Click", form, EventArgs.Empty)
            End Using
            Assert.Equal(1, CType(report.DataSources.Single(Function(d) d.Name = "dsAvailability").Value, DataTable).Rows.Count)
            Assert.Equal(5, CType(report.DataSources.Single(Function(d) d.Name = "dsPresent").Value, DataTable).Rows.Count)
        End Using
    End Sub

    ''' <summary>Laura's applied (not yet approved) leave makes her away only when requested entries are shown.</summary>
    <Fact>
    Public Sub Availability_AppliedLeaveCountsOnlyWhenShown()
        Dim day As New Date(Date.Today.Year, 8, 5)
        Using form As New FormAvailability With {.StartDate = day, .EndDate = day, .UserList = UM4.GetUserList(1)}
            form.Show()
            Assert.Empty(Names(Member(form, "lstAway")))
            CType(Member(form, "chkShowRequestedEntries"), CheckBox).Checked = True
            Assert.Equal({"Laura Weber"}, Names(Member(form, "lstAway")))
        End Using
    End Sub

    ''' <summary>An employee who can not log on (no password, Windows or mail account) is passive.</summary>
    <Fact>
    Public Sub ActivePassiveOverview_EmployeesWithoutLogOnArePassive()
        Query("UPDATE [User] SET loginPassword = NULL WHERE userID = @p0", values:=New Object() {2})
        Using form As New FormActivePassiveOverview()
            form.Show()
            Assert.Equal(5, CType(Member(form, "lvActive"), ListView).Items.Count)
            Assert.Equal({"Thomas Schmidt"}, CType(Member(form, "lvPassive"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        End Using
    End Sub

    ''' <summary>
    ''' Without a licence of the staff strength module, the local settings keep staff strength off,
    ''' even for a user who has it switched on.
    ''' </summary>
    <Fact>
    Public Sub StaffStrength_WithoutLicence_StaysOff()
        UM4.SetUserSettings(0UL, "UM4_ManningLevel", "True")
        Using form As New FormMiscellaneous()
            form.Show()
            Dim staffStrength = CType(Member(form, "chkPersonalStrength"), DevComponents.DotNetBar.CheckBoxItem)
            Assert.False(staffStrength.Enabled)
            Assert.False(staffStrength.Checked)
        End Using
    End Sub
End Class
