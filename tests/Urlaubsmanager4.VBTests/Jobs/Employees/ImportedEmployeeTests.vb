Imports System.Windows.Forms
Imports EvroLor.Utils
Imports Urlaubsmanager4

' Employees that 008's import writes (their Windows accounts encrypted, as the program stores them)
' in 010's user administration and FormSetUser.
Public Class ImportedEmployeeTests
    Implements IClassFixture(Of ImportToolFixture)

    Private Const ErikasAccount As String = "S-1-5-21-100-1001"

    Public Sub New(import As ImportToolFixture)
        DemoCompany.LogOn(import.ConnectionString)
    End Sub

    ''' <summary>
    ''' The imported employee is found by her Windows account and listed; FormSetUser shows her
    ''' account, and the password that the administrator gives her there lets her log on.
    ''' </summary>
    <Fact>
    Public Sub ImportedEmployee_FoundByHerWindowsAccount_ListedAndGivenAPassword()
        Dim erika As AbsenceUser = DemoCompany.UM4.GetUserByNTSID(ErikasAccount)
        Assert.Equal("Muster", erika.SurName)
        Using host As New Form(), admin As New PanelUserAdministration()
            host.Controls.Add(admin)
            host.Show()
            admin.tvOrganisation_SelectedUnitChanged(Nothing)
            Dim list = CType(DemoCompany.Member(DemoCompany.Member(admin, "lstUsers"), "lstvUserList"), ListView)
            Assert.Contains(erika.ID, list.Items.Cast(Of ListViewItem)().Select(Function(i) CType(i.Tag, AbsenceUser).ID))
        End Using

        Using f As New FormSetUser(erika), answer As New DemoCompany.Answerer(DialogResult.No, Sub(d) d.Close())
            f.SetAvailableUnits(DemoCompany.UM4.AuthOrgUnits.FlattenTree(True))
            f.Show()
            Assert.Equal(ErikasAccount, CStr(CType(DemoCompany.Member(f, "txtWindowsUser"), Control).Tag))
            CType(DemoCompany.Member(f, "txtPassword"), Control).Text = "start"
            DemoCompany.Press(f, "btnSave_Click")
        End Using
        Assert.True(DemoCompany.UM4.AuthenticateUser(erika.ID, "start", ""))
        Assert.Equal(ErikasAccount, DemoCompany.UM4.GetUserNTSID(erika))
    End Sub
End Class
