using System;

namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Assignment of a context to a group (a row of Gruppe_Kontext), valid from GueltigVon to
    /// GueltigBis; no GueltigBis means open-ended.
    /// </summary>
    public interface IGruppenKontext : IKontext
    {
        ulong Id { get; set; }

        ulong GruppeId { get; set; }

        GruppenTyp GruppeTyp { get; set; }

        DateTimeOffset GueltigVon { get; set; }

        DateTimeOffset? GueltigBis { get; set; }

        bool Aktiv { get; set; }

        int? vFarbe { get; set; }

        int? hFarbe { get; set; }

        int VersatzAmEnde { get; set; }

        int Prioritaet { get; set; }
    }

    /// <summary>
    /// The members that every group assignment holds.
    /// </summary>
    public abstract class GruppenKontext : IGruppenKontext
    {
        protected GruppenKontext(KontextTyp ktxTyp, ulong ktxId)
        {
            this.KtxTyp = ktxTyp;
            this.KtxId = ktxId;
        }

        public KontextTyp KtxTyp { get; set; }

        public ulong KtxId { get; set; }

        public ulong Id { get; set; }

        public ulong GruppeId { get; set; }

        public GruppenTyp GruppeTyp { get; set; }

        public DateTimeOffset GueltigVon { get; set; }

        public DateTimeOffset? GueltigBis { get; set; }

        public bool Aktiv { get; set; }

        public int? vFarbe { get; set; }

        public int? hFarbe { get; set; }

        public int VersatzAmEnde { get; set; }

        public int Prioritaet { get; set; }
    }

    /// <summary>
    /// An employee's membership in a group.
    /// </summary>
    public class GruppenMitarbeiter : GruppenKontext
    {
        public GruppenMitarbeiter(Mitarbeiter mitarbeiter)
            : base(KontextTyp.Mitarbeiter, mitarbeiter.ID)
        {
        }
    }
}
