// Stand-in for SQL Server Management Objects (Microsoft.SqlServer.Management.Smo): a database
// backup, run as BACKUP DATABASE ... TO DISK through the server's connection.
using System.Collections.Generic;

namespace Microsoft.SqlServer.Management.Smo
{
    public enum BackupActionType { Database }

    public enum BackupTruncateLogType { TruncateOnly, Truncate }

    public enum DeviceType { File }

    public class BackupDeviceItem
    {
        public BackupDeviceItem(string name, DeviceType deviceType)
        {
            Name = name;
            DeviceType = deviceType;
        }

        public string Name { get; }

        public DeviceType DeviceType { get; }
    }

    public class Backup
    {
        public BackupActionType Action { get; set; }
        public string BackupSetDescription { get; set; }
        public string BackupSetName { get; set; }
        public string Database { get; set; }
        public List<BackupDeviceItem> Devices { get; } = new List<BackupDeviceItem>();
        public bool Incremental { get; set; }
        public bool Initialize { get; set; }
        public int RetainDays { get; set; }
        // Applies to log backups only; a database backup leaves the log as it is.
        public BackupTruncateLogType LogTruncation { get; set; }

        public void SqlBackup(Server srv)
        {
            var parameters = new List<object> { "@name", BackupSetName ?? "", "@description", BackupSetDescription ?? "", "@retainDays", RetainDays };
            var disks = new List<string>();
            for (int i = 0; i < Devices.Count; i++)
            {
                disks.Add("DISK = @disk" + i);
                parameters.Add("@disk" + i);
                parameters.Add(Devices[i].Name);
            }
            // Action and each device's DeviceType are never read, so the command is always BACKUP
            // DATABASE to DISK.
            var sql = "BACKUP DATABASE " + Smo.Database.QuoteName(Database) + " TO " + string.Join(", ", disks)
                + " WITH NAME = @name, DESCRIPTION = @description, RETAINDAYS = @retainDays, "
                + (Initialize ? "INIT" : "NOINIT") + (Incremental ? ", DIFFERENTIAL" : "");
            srv.ConnectionContext.CreateCommand(sql, parameters.ToArray()).ExecuteNonQuery();
        }
    }
}
