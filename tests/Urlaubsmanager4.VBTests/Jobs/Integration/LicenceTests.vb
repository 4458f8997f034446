Imports System.IO
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip

' The licence state of an installation that holds no licence, as the main window takes it
' and FormLicenses shows it. No licence is made: the tests stay on the unlicensed side of the check.
Public Class LicenceTests
    Inherits IntegrationJob

    Public Sub New(sql As SqlServerStandIn)
        MyBase.New(sql)
    End Sub

    Private Shared Function Shown(form As Form, label As String) As String
        Return CType(Member(form, label), Control).Text
    End Function

    ''' <summary>
    ''' Without a licence the program runs as the demo licence allows, with every module, for 30
    ''' days from its first start; FormLicenses shows that. Once they are over, the main window
    ''' says so, shows FormLicenses and closes, with no module on; a licence file whose signature
    ''' does not hold is refused.
    ''' </summary>
    <Fact>
    Public Sub Demo_RunsThirtyDaysFromTheFirstStart_AndNothingElsePasses()
        Dim limit As Date = Date.Now.AddDays(30)
        Using answerer As New Answerer(DialogResult.OK), main As New Urlaubsmanager4.FormUrlaubsmanager(False), licences As New Urlaubsmanager4.FormLicenses()
            Assert.Contains("ZEITERFASSUNG", UM4.EnabledModules)
            licences.Show()
            Assert.Equal("DEMO", Shown(licences, "lblOrganisationNameValue"))
            Assert.Equal("Demolizenz", Shown(licences, "lblLicenseVersionValue"))
            Assert.Equal(limit.ToShortDateString(), Shown(licences, "lblExecutableTillValue"))
            Assert.Equal(8, CType(Member(licences, "lstLicenses"), ListView).Items.Count)
        End Using

        Dim firstStart As String = "#" & Date.Now.AddDays(-31).ToString("M/d/yyyy", New Globalization.CultureInfo("en-US")) & "#"
        UM4.SetGlobalParameter("UM4_INIT_PARAM", New EvroLor.Common.Cryptor().Encrypt(firstStart))
        UM4.EnabledModules.Clear()
        Dim licenceShown As String = Nothing
        Using answerer As New Answerer(DialogResult.OK, GetType(Urlaubsmanager4.FormLicenses)) With {.Inspect = Sub(f) licenceShown = Shown(f, "lblExecutableTillValue")},
              main As New Urlaubsmanager4.FormUrlaubsmanager(False)
            Assert.Contains(String.Format("This version expired on {0}.", Date.Now.AddDays(-1).ToShortDateString()), answerer.Messages)
            Assert.Equal(Date.Now.AddDays(-1).ToShortDateString(), licenceShown)
            Assert.False(main.Visible)
            Assert.Empty(UM4.EnabledModules)

            Dim file As String = Path.GetTempFileName()
            Using zip As New ZipOutputStream(IO.File.Create(file))
                For Each entry In {"lic.mu", "lpk.xu", "lsv.mu"}
                    zip.PutNextEntry(New ZipEntry(entry))
                    Dim bytes = System.Text.Encoding.UTF8.GetBytes(entry)
                    zip.Write(bytes, 0, bytes.Length)
                Next
            End Using
            Assert.Null(Urlaubsmanager4.FormUrlaubsmanager.ReadLicFile(file))
            Assert.Contains("FEHLERHAFTE SIGNATUR ODER LIZENZ", answerer.Messages)
            IO.File.Delete(file)
        End Using
    End Sub
End Class
