namespace QuavaTor.Businnes
{
    /// <summary>
    /// The business facade of the suite's newer modules; the program hands it the database when
    /// it starts.
    /// </summary>
    public class Facade
    {
        private static readonly Facade instance = new Facade();

        private Facade()
        {
        }

        public static Facade Instance
        {
            get { return instance; }
        }

        public string ConnectionString { get; set; }
    }
}
