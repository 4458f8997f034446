using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using EvroLor.Common.Core;

namespace EvroLor.Common.Core
{
    /// <summary>
    /// A named database connection that the programs share through a file.
    /// </summary>
    [Serializable]
    public class DBConnection
    {
        public string Name { get; set; }
        public string ConnectionString { get; set; }

        public override string ToString()
        {
            return Name;
        }
    }
}

namespace EvroLor.Common
{
    /// <summary>
    /// Settings that the programs of the suite share.
    /// </summary>
    public static class CrossApplicationSettings
    {
        /// <summary>
        /// Database connections saved as XML files in a common folder of the user's
        /// application data.
        /// </summary>
        public static class SavedConnections
        {
            private static readonly XmlSerializer Serializer = new XmlSerializer(typeof(DBConnection));

            public static DirectoryInfo ConnectionStringLocation
            {
                get
                {
                    string path = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "EvroLor", "Connections");
                    return Directory.CreateDirectory(path);
                }
            }

            /// <summary>
            /// The connections of all readable files in ConnectionStringLocation.
            /// </summary>
            public static List<DBConnection> Connections
            {
                get
                {
                    List<DBConnection> list = new List<DBConnection>();
                    foreach (FileInfo file in ConnectionStringLocation.GetFiles("*.xml"))
                    {
                        try
                        {
                            using (FileStream fs = file.OpenRead())
                                list.Add((DBConnection)Serializer.Deserialize(fs));
                        }
                        catch (InvalidOperationException)
                        {
                            // not a saved connection
                        }
                    }
                    return list;
                }
            }

            public static void SaveConnection(DBConnection connection, string fileName)
            {
                using (FileStream fs = File.Create(fileName))
                    Serializer.Serialize(fs, connection);
            }
        }
    }
}
