''' <summary>
''' Shows the program's license state in a dialog and lets the user add or remove a license.
''' LoadLicense reads the shared FormUrlaubsmanager.License object, fills the labels from its
''' "=UrlaubsManager4=" entry and rebuilds two list views: one row per licensed module, plus active
''' and passive seat counts for that product set against the counts from Program.UM4. Adding reads a
''' chosen .lic file, uploads it and replaces the shared License built from the file text. Removing
''' deletes the License table rows and replaces License with an empty LicDetails. Both then call
''' LoadLicense so the view matches the new object.
''' </summary>
Public Class FormLicenses
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The form is closed and then disposed, so it can't be shown again after OK.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub FormLicenses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadLicense()
    End Sub

#Region "Methods"

    Private Sub LoadLicense()
        lblOrganisationNameValue.Text = FormUrlaubsmanager.License.OrgName
        lblLicenseVersionValue.Text = FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").LicenseType

        ' A license valid forever shows "-" instead of an expiry date.
        If Not FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").UM4ValidityAlways Then
            lblExecutableTillValue.Text = FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").UM4ValidityLimit.ToShortDateString
        Else
            lblExecutableTillValue.Text = "-"
        End If

        ' Both lists are cleared first because LoadLicense runs again after add and remove;
        ' without this, rows would be duplicated.
        lstLicenses.Items.Clear()
        lstDetails.Items.Clear()
        For Each Lic As LicModule In FormUrlaubsmanager.License.LicList
            'Kategorien für Listview aufbereiten
            Dim lvLic As New ListViewItem(Lic.Product.Replace("=", ""))
            lvLic.SubItems.Add(Lic.LicenseType)
            'anzahl der aktiven benutzer nur bei UM4 anzeigen
            If Lic.Product = "=UrlaubsManager4=" Then
                lvLic.SubItems.Add(Lic.ActiveUsers)
            Else
                lvLic.SubItems.Add("-")
            End If
            ' A Date compared with Nothing tests for the default Date value, so a module with no
            ' limit set also counts as always valid.
            If Lic.UM4ValidityAlways OrElse Lic.UM4ValidityLimit = Nothing Then
                'gibt es kein befristung, sofort Unbegrenzt eintragen
                lvLic.SubItems.Add(My.Resources.MOD_AlwaysValid)
            Else
                'es eine Begrenzung kann nun geprüft werden
                lvLic.SubItems.Add(Lic.UM4ValidityLimit.ToShortDateString)
            End If

            ' The row keeps a reference to its LicModule.
            lvLic.Tag = Lic
            lstLicenses.Items.Add(lvLic)
            'Tab-file für listview aufbereiten
            If Lic.Product = "=UrlaubsManager4=" Then
                Dim lvLicDetails As New ListViewItem(My.Resources.WORD_ActiveUsers)
                Dim ActiveUsers As Integer = FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").ActiveUsers
                Dim ActiveUsersInUse As Integer = Program.UM4.GetActiveUserCount
                ' Free seats are licensed minus in use, e.g. 10 licensed and 7 in use leaves 3;
                ' the result can drop below zero if more users are in use than licensed.
                Dim ActiveAvailable As Integer = ActiveUsers - ActiveUsersInUse

                lvLicDetails.SubItems.Add(ActiveUsers)
                lvLicDetails.SubItems.Add(ActiveUsersInUse)
                lvLicDetails.SubItems.Add(ActiveAvailable)
                lstDetails.Items.Add(lvLicDetails)
                lvLicDetails = New ListViewItem(My.Resources.WORD_PassiveUsers)
                Dim PassiveUsers As Integer = FormUrlaubsmanager.License.LicList.GetLicense("=UrlaubsManager4=").PassiveUsers
                ' The in-use variable is reused here for the passive user count.
                ActiveUsersInUse = Program.UM4.GetPassiveUserCount
                ActiveAvailable = PassiveUsers - ActiveUsersInUse

                lvLicDetails.SubItems.Add(PassiveUsers)
                lvLicDetails.SubItems.Add(ActiveUsersInUse)
                lvLicDetails.SubItems.Add(ActiveAvailable)
                lstDetails.Items.Add(lvLicDetails)
            End If
        Next
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        Dim d As New OpenFileDialog
        Dim sPath As String = String.Empty
        Dim sLic As String = Nothing

        d.Title = "License File"
        d.Filter = "(*.LIC)|*.lic"

        If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sPath = d.FileName
        End If

        If sPath = String.Empty Then
            Exit Sub
        End If

        ' The file is read before uploading, so a file that yields Nothing is never uploaded.
        sLic = FormUrlaubsmanager.ReadLicFile(sPath)

        If sLic Is Nothing Then
            Exit Sub
        End If

        ' The shared License is only replaced when the upload succeeds; otherwise the old license
        ' and view stay as they were.
        If FormUrlaubsmanager.UploadLic(sPath) Then
            FormUrlaubsmanager.License = New LicDetails(sLic)
            LoadLicense()
        End If
    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        If DeleteLicense() Then
            ' After deletion the shared License becomes an empty LicDetails so the view shows no
            ' license.
            FormUrlaubsmanager.License = New LicDetails()
            LoadLicense()
        End If
    End Sub

    Private Sub btnDetails_Click(sender As System.Object, e As System.EventArgs) Handles btnDetails.Click
        Dim frmActPas As New FormActivePassiveOverview
        frmActPas.ShowDialog()
    End Sub

    ''' <summary>
    ''' Löscht die vorhandene Lizenz aus der Datenbank
    ''' </summary>
    Private Function DeleteLicense() As Boolean
        Dim boolSuccess As Boolean = False

        Try
            ' The statement has no WHERE clause, so every row of the License table is removed.
            Dim sqlDeleteLicense As String = "DELETE FROM License"
            Dim sqlConString As String = String.Empty
            Dim SqlConfig As System.Configuration.ConnectionStringsSection = DirectCast(System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None).GetSection("connectionStrings"), System.Configuration.ConnectionStringsSection)
            Dim crypt As New EvroLor.Common.Cryptor

            ' A missing connection string entry leaves the string empty.
            If Not SqlConfig.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString") Is Nothing Then
                sqlConString = SqlConfig.ConnectionStrings("Urlaubsmanager4.My.MySettings.UM4_DataConnectionString").ConnectionString.ToString
            End If

            ' A value not starting with "Data Source" is treated as encrypted and passed through
            ' Decrypt first.
            If Not sqlConString.StartsWith("Data Source") Then
                sqlConString = crypt.Decrypt(sqlConString)
            End If

            Dim SqlCon As New System.Data.SqlClient.SqlConnection(sqlConString)
            Dim SqlCmd As New System.Data.SqlClient.SqlCommand(sqlDeleteLicense, SqlCon)
            SqlCon.Open()
            SqlCmd.ExecuteNonQuery()
            SqlCon.Close()

            boolSuccess = True
        Catch ex As Exception
            ' Any failure, such as an unreachable database, is shown to the user and returns
            ' False, so the caller keeps the current license.
            MessageBox.Show(ex.Message)
            boolSuccess = False
        End Try
        Return boolSuccess
    End Function

#End Region
End Class
