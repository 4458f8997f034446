using Evrolor.Zeiterfassung.Data;

namespace Evrolor.Common.Core.Zeiterfassung
{
    /// <summary>
    /// A comment kept for revision on a context (table RevKommentare).
    /// </summary>
    public class RevKommentar
    {
        public string Kommentar { get; set; }

        public ulong KontextId { get; set; }

        public KontextTyp KontextTyp { get; set; }
    }
}
