Imports System.Windows.Forms

' Projects in the main window, and time tracking, which counts as on while the licence has
' its module on and from the day that the time-tracking program stores as its start.
Public Class ProjectsTests
    Inherits IntegrationJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    Private Shared ReadOnly Property TimeTrackingIsOn As Boolean
        Get
            Return CBool(Member(ProgramModule, "ZEIsActive"))
        End Get
    End Property

    ''' <summary>
    ''' The administrator makes a project in the Projects panel of the main window (leader, members,
    ''' three days) and closes it: the members have it on each of its days. Time tracking is off
    ''' until the main window has taken the module from the licence, and before its start day;
    ''' while on, the employee information shows the balance of the time-tracking account.
    ''' </summary>
    <Fact>
    Public Sub Project_MadeInThePanel_IsTheMembersProjectOnEachOfItsDays()
        Dim start As String = Date.Today.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss") & "Z"
        Query("INSERT INTO TimeSetting (kontextTypID, kontextID, setting, value, gueltigVon) VALUES (0, 0, 'ZeiterfassungAktivSeit', @p0, @p1)",
              values:={start, DateTimeOffset.Now.AddDays(-1)})
        Assert.False(TimeTrackingIsOn)

        UM4.SetGlobalParameter("OVERTIME_MODULE", "0")
        Dim month As New Date(Date.Today.Year, Date.Today.Month, 1)
        Query("INSERT INTO TimeUeberstunden (userID, zeitraumVon, zeitraumBis, kontostand, aktiv, kommentar) VALUES (5, @p0, @p1, @p2, 1, '')",
              values:={month.AddMonths(-1), month, TimeSpan.FromHours(12.5).Ticks})

        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            Assert.True(TimeTrackingIsOn)
            main.Show()
            Dim info = CType(Member(main, "pnlEmployeeInformation"), Urlaubsmanager4.PanelEmployeeInformation)
            info.SelectedUser = UM4.GetUserLight(5)
            info.RefreshInformation()
            Assert.Contains(CType(Member(info, "dgxEmployeeInformations"), DataGridView).Rows.Cast(Of DataGridViewRow)(),
                            Function(r) CStr(r.Cells(1).Value) = "Accumulated overtime" AndAlso CStr(r.Cells(2).Value) = "+12:30 Hours")
            Query("UPDATE TimeSetting SET value = @p0", values:={Date.Today.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss") & "Z"})
            Assert.False(TimeTrackingIsOn)

            Press(main, "btnProjects_Click")
            Dim panel = CType(Member(main, "eProjects"), Urlaubsmanager4.PanelProjects)
            CType(Member(panel, "txtProjectName"), Control).Text = "Migration"
            Invoke(panel, "OnUserSelected", New List(Of EvroLor.Utils.AbsenceUser) From {UM4.GetUserLight(1)})
            Invoke(panel, "OnMembersSelected", New List(Of EvroLor.Utils.AbsenceUser) From {UM4.GetUserLight(2), UM4.GetUserLight(3)})
            CType(Member(panel, "dtiProjectBegin"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = New Date(Date.Today.Year, 5, 4, 10, 0, 0)
            CType(Member(panel, "dtiProjectEnd"), DevComponents.Editors.DateTimeAdv.DateTimeInput).Value = New Date(Date.Today.Year, 5, 6, 9, 0, 0)
            Press(panel, "btnSaveProject_Click")
            Press(panel, "btnCancel_Click")

            Assert.True(CType(Member(main, "tlpCalendarControl"), Control).Controls.Contains(CType(Member(main, "timeLineMain"), Control)))
            Dim project = Assert.Single(UM4.GetUserProjects(UM4.GetUserLight(2)))
            Assert.Equal("Migration", project.DateListName)
            Assert.Equal(1UL, project.Leader.ID)
            Assert.Equal({4, 5, 6}, project.Dates.Select(Function(d) d.DateValue.Day))
            Assert.Empty(UM4.GetUserProjects(UM4.GetUserLight(4)))
        End Using
    End Sub
End Class
