namespace EvroLor.DataManagement
{
    using log4net;
    using System.Data;

    /// <summary>
    /// One database behind the engine-neutral calls of the programs: queries that return a table,
    /// one transaction at a time and inserts that return the new row's ID.
    /// </summary>
    public abstract class DatabaseConnection
    {
        /// <summary>
        /// Takes the errors of queries that fail, so that their text stays on record.
        /// </summary>
        protected static readonly ILog RescueLogger = LogManager.GetLogger("RescueLogger");

        public abstract DataTable QueryCommand(string cmd);

        public abstract DataTable ThreadSafeQueryCommand(string cmd, bool skipTrans = false);

        public abstract bool BeginTransaction();

        public abstract bool CloseTransaction();

        /// <summary>
        /// Runs a changing command and returns the ID of the row it inserted.
        /// </summary>
        public abstract string ChangeCommand(string cmd);

        public abstract string ConnectionString { get; }

        public abstract DbEngine Engine { get; }
    }
}
