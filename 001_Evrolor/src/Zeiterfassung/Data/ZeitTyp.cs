/*
 * Plain data holder for a time type: id, Abwesenheit and Ausserhalb flags, a label and a WawiId.
 */
namespace Evrolor.Zeiterfassung.Data
{
    public class ZeitTyp
    {
        public int Id { get; set; }

        public bool Abwesenheit { get; set; }

        public bool Ausserhalb { get; set; }

        public string Bezeichnung { get; set; }

        public ulong WawiId { get; set; }
    }
}
