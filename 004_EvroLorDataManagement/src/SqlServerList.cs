namespace Procedure_Execution_Demo
{
    using System;
    using System.Data;
    using System.Data.Sql;

    /// <summary>
    /// The SQL Server instances that answer on the network, for the server drop-downs of the
    /// configurator, the import tool and the database options.
    /// </summary>
    public static class SqlServerList
    {
        /// <summary>
        /// "Server" or "Server\Instance" for each instance found; null when the network cannot be
        /// searched, so that the callers keep the entries they have.
        /// </summary>
        public static string[] Servers()
        {
            try
            {
                DataTable table = SqlDataSourceEnumerator.Instance.GetDataSources();
                string[] servers = new string[table.Rows.Count];
                for (int i = 0; i < servers.Length; i++)
                {
                    string server = table.Rows[i]["ServerName"].ToString();
                    string instance = table.Rows[i]["InstanceName"].ToString();
                    servers[i] = instance.Length == 0 ? server : server + "\\" + instance;
                }
                return servers;
            }
            catch (Exception)
            {
                return null;
            }
        }
    }
}
