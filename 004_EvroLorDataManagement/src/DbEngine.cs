namespace EvroLor.DataManagement
{
    /// <summary>
    /// The database server behind a connection. SQLServer and MsSql2008 are other names for MSSQL.
    /// </summary>
    public enum DbEngine
    {
        MSSQL = 0,
        SQLServer = MSSQL,
        MsSql2008 = MSSQL,
        MySQL = 1
    }
}
