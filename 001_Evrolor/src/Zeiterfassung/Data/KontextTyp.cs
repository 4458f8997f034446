using System.Linq;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Kind of context that settings, group assignments and comments belong to, stored as its id
    /// (kontextTypId). Global settings use context id 0.
    /// </summary>
    public sealed class KontextTyp
    {
        public static readonly KontextTyp Global = new KontextTyp(0);
        public static readonly KontextTyp Mitarbeiter = new KontextTyp(1);
        public static readonly KontextTyp Abteilung = new KontextTyp(2);
        public static readonly KontextTyp Zeitprofil = new KontextTyp(3);

        private static readonly KontextTyp[] Alle = { Global, Mitarbeiter, Abteilung, Zeitprofil };

        public readonly int id;

        private KontextTyp(int id)
        {
            this.id = id;
        }

        public bool IsMitarbeiter()
        {
            return id == Mitarbeiter.id;
        }

        public bool IsZeitprofil()
        {
            return id == Zeitprofil.id;
        }

        /// <summary>
        /// The known type with that id; an unknown id keeps its number and is none of them.
        /// </summary>
        public static explicit operator KontextTyp(int id)
        {
            return Alle.FirstOrDefault(k => k.id == id) ?? new KontextTyp(id);
        }
    }
}
