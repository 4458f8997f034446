namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// An employee as read for import or export, with the Windows account to match.
    /// </summary>
    public class MitarbeiterImEx
    {
        public ulong ID { get; set; }

        public string SurName { get; set; }

        public string FirstName { get; set; }

        public string PersonalNumber { get; set; }

        public string Email { get; set; }

        public string ADDomain { get; set; }

        public string ADUser { get; set; }
    }
}
