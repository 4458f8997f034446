namespace Evrolor.Zeiterfassung.Data.Overtime
{
    /// <summary>
    /// Pairs an UeberstundenkontoTyp value with its display label, both taken by the constructor,
    /// in the same shape as UeberstundenArtEintrag.
    /// </summary>
    public class UeberstundenkontoTypEintrag
    {
        public UeberstundenkontoTypEintrag(UeberstundenkontoTyp typ, string bezeichnung)
        {
            this.Typ = typ;
            this.Bezeichnung = bezeichnung;
        }

        public UeberstundenkontoTyp Typ { get; set; }

        public string Bezeichnung { get; set; }
    }
}
