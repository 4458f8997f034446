''' <summary>
''' Fills a dialog's labels with the active database engine, the server and database names, and a
''' settings file path, and closes it when OK is clicked.
''' </summary>
Public Class FormDatabaseInfo
    Private Sub FormDatabaseInfo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Clearing first leaves the server and database labels blank when the connection is
        ' neither of the two types handled below.
        lblDataBaseModeInfo.Text = String.Empty
        lblServerInfo.Text = String.Empty
        lblDatabaseInfo.Text = String.Empty
        lblConfigFileInfo.Text = String.Empty

        lblDataBaseModeInfo.Text = Program.UM4.Connection.Engine.ToString
        ' The exact type is compared, so a subclass of either connection type matches neither
        ' branch.
        If Program.UM4.Connection.[GetType]() = GetType(EvroLor.DataManagement.MsSqlDatabaseConnection) Then
            Dim connection As System.Data.SqlClient.SqlConnection = DirectCast(Program.UM4.Connection, EvroLor.DataManagement.MsSqlDatabaseConnection).Connection
            lblServerInfo.Text = connection.DataSource
            lblDatabaseInfo.Text = connection.Database
        End If
        If Program.UM4.Connection.[GetType]() = GetType(EvroLor.DataManagement.MySqlDatabaseConnection) Then
            Dim connection As MySql.Data.MySqlClient.MySqlConnection = DirectCast(Program.UM4.Connection, EvroLor.DataManagement.MySqlDatabaseConnection).Connection
            lblServerInfo.Text = connection.DataSource
            lblDatabaseInfo.Text = connection.Database
        End If

        ' The path is only displayed; nothing checks that the file exists.
        Dim configfile As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\user.config"
        lblConfigFileInfo.Text = configfile

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
