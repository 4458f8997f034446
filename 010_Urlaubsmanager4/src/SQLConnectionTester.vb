' Checks a given SQL Server connection in two ways: whether it opens at all, and whether the
' database answers a stored procedure call. Each test opens and closes the shared connection
' itself.
Imports System.Data.SqlClient

Public Class SQLConnectionTester

    Private _conn As SqlConnection

    Public Sub New(connection As SqlConnection)
        _conn = connection
    End Sub

    ''' <summary>
    ''' Any failure to open gives False instead of an exception.
    ''' </summary>
    Public Function TestDatabaseAccess() As Boolean
        Dim retVal As Boolean = False
        Try
            _conn.Open()
            _conn.Close()
            retVal = True
        Catch ex As Exception
            _conn.Close()
            retVal = False
        End Try
        Return retVal
    End Function


    ''' <summary>
    ''' Gives three results: True when the procedure call runs, False on any SqlException, and
    ''' Nothing on any other failure.
    ''' </summary>
    Public Function TestDatabaseValidity() As Boolean?

        Dim retVal As Boolean? = Nothing

        Try

            _conn.Open()

            Dim cmdTest = New SqlCommand("EXEC GetGlobalParameter 'MAX_CLIENT_VERSION'", _conn)
            cmdTest.ExecuteNonQuery()

            _conn.Close()

            retVal = True

        Catch sqlEx As SqlException
            _conn.Close()

            retVal = If(sqlEx.Number = 2812, False, False)

        Catch ex As Exception
            _conn.Close()
            retVal = Nothing

        End Try

        Return retVal

    End Function

End Class
