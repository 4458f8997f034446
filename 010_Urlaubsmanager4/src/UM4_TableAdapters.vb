Option Strict On
Option Explicit On

' The table adapters of the typed data sets UM4_GetUser, UM4_GetUserList, UM4_GetReportsCalendarEntry
' and UM4_TotalOvertime: each fills its table from the stored procedure of the same name
' (UM4_CREATE_DB.sql, section "Reports"). A parameter left Nothing goes to the procedure as NULL.

''' <summary>What the table adapters share: the connection and the call of their procedure.</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Public MustInherit Class StoredProcedureTableAdapter
    Inherits Global.System.ComponentModel.Component

    ''' <summary>
    ''' Created on the first read of Connection and then reused by every later Fill of this adapter,
    ''' until the setter replaces it.
    ''' </summary>
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' True by default, so a Fill replaces the table's rows instead of adding to them.
    ''' </summary>
    Private _clearBeforeFill As Boolean = True

    ''' <summary>The connection; without one set, a new one to 010's database (My.Settings).</summary>
    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            ' The connection string is read from the settings only when no connection was set. A
            ' connection set beforehand, for example one to another database, is kept as it is.
            If _connection Is Nothing Then
                _connection = New Global.System.Data.SqlClient.SqlConnection(Global.Urlaubsmanager4.My.MySettings.Default.UM4_DataConnectionString)
            End If
            Return _connection
        End Get
        Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
            _connection = value
        End Set
    End Property

    ''' <summary>Whether Fill empties the table before it loads the rows.</summary>
    Public Property ClearBeforeFill() As Boolean
        Get
            Return _clearBeforeFill
        End Get
        Set(ByVal value As Boolean)
            _clearBeforeFill = value
        End Set
    End Property

    ''' <summary>Runs the procedure with the parameters (name, value pairs) and loads its rows into the table.</summary>
    Protected Function FillFromProcedure(ByVal dataTable As Global.System.Data.DataTable, ByVal procedure As String, ParamArray ByVal parameters() As Object) As Integer
        ' The command takes the property, not the field, so the first Fill of an adapter without a
        ' set connection creates the default one here.
        Using command As New Global.System.Data.SqlClient.SqlCommand(procedure, Connection)
            command.CommandType = Global.System.Data.CommandType.StoredProcedure
            ' The ParamArray is read as name, value, name, value. i steps over the names (0, 2, 4)
            ' and i + 1 is their value, so the arguments must come in pairs. For
            ' GetUserTableAdapter.Fill(table, "en", Nothing, 3) this adds @language = "en",
            ' @userID = DBNull and @organisationalUnitID = 3.
            For i As Integer = 0 To parameters.Length - 1 Step 2
                ' A Nullable without a value boxes to Nothing, as a Nothing string already is. If
                ' turns it into DBNull.Value, which the procedure gets as NULL. AddWithValue takes
                ' the SQL type from the value.
                command.Parameters.AddWithValue(CStr(parameters(i)), If(parameters(i + 1), Global.System.DBNull.Value))
            Next
            ' The table is cleared only after the parameters are built, right before the fetch.
            ' With ClearBeforeFill False, the fetched rows are added to those already in the
            ' table.
            If _clearBeforeFill Then dataTable.Clear()
            Using adapter As New Global.System.Data.SqlClient.SqlDataAdapter(command)
                ' Fill opens the connection if it is closed and closes it again afterwards. It
                ' returns the number of rows loaded, which becomes the adapter's Fill result.
                Return adapter.Fill(dataTable)
            End Using
        End Using
    End Function
End Class

Namespace UM4_GetUserTableAdapters

    Public Class GetUserTableAdapter
        Inherits Global.Urlaubsmanager4.StoredProcedureTableAdapter

        Public Overridable Function Fill(ByVal dataTable As UM4_GetUser.GetUserDataTable, ByVal language As String, ByVal userID As Global.System.Nullable(Of Long), ByVal organisationalUnitID As Global.System.Nullable(Of Integer)) As Integer
            ' The names must match the procedure's parameters. A stored procedure command binds
            ' them by name, so the order of the pairs does not matter to the procedure.
            Return FillFromProcedure(dataTable, "GetUser", "@language", language, "@userID", userID, "@organisationalUnitID", organisationalUnitID)
        End Function
    End Class
End Namespace

Namespace UM4_GetUserListTableAdapters

    Public Class GetUserListTableAdapter
        Inherits Global.Urlaubsmanager4.StoredProcedureTableAdapter

        Public Overridable Function Fill(ByVal dataTable As UM4_GetUserList.GetUserListDataTable, ByVal language As String, ByVal organisationalUnitID As Global.System.Nullable(Of Integer), ByVal userID As Global.System.Nullable(Of Long), ByVal visible As Global.System.Nullable(Of Byte)) As Integer
            Return FillFromProcedure(dataTable, "GetUserList", "@language", language, "@organisationalUnitID", organisationalUnitID, "@userID", userID, "@visible", visible)
        End Function
    End Class
End Namespace

Namespace UM4_GetReportsCalendarEntryTableAdapters

    Public Class GetReportsCalendarEntryTableAdapter
        Inherits Global.Urlaubsmanager4.StoredProcedureTableAdapter

        Public Overridable Function Fill(ByVal dataTable As UM4_GetReportsCalendarEntry.GetReportsCalendarEntryDataTable, ByVal language As String, ByVal calendarEntryID As Global.System.Nullable(Of Long)) As Integer
            Return FillFromProcedure(dataTable, "GetReportsCalendarEntry", "@language", language, "@calendarEntryID", calendarEntryID)
        End Function
    End Class
End Namespace

Namespace UM4_TotalOvertimeTableAdapters

    Public Class GetOvertimeEntriesOfUserTableAdapter
        Inherits Global.Urlaubsmanager4.StoredProcedureTableAdapter

        Public Overridable Function Fill(ByVal dataTable As UM4_TotalOvertime.GetOvertimeEntriesOfUserDataTable, ByVal language As String, ByVal userID As Global.System.Nullable(Of Long), ByVal startDate As Global.System.Nullable(Of Date), ByVal endDate As Global.System.Nullable(Of Date), ByVal calendarEntryTypeID As Global.System.Nullable(Of Integer)) As Integer
            Return FillFromProcedure(dataTable, "GetOvertimeEntriesOfUser", "@language", language, "@userID", userID, "@startDate", startDate, "@endDate", endDate, "@calendarEntryTypeID", calendarEntryTypeID)
        End Function
    End Class
End Namespace
