/*
 * Pairs an UberstundenEintragArt value with a display label. Both are set through the constructor
 * and stay writable through public setters.
 */
namespace Evrolor.Zeiterfassung.Data.Overtime
{
    public class UeberstundenArtEintrag
    {
        //Entnahmeart überstunden tabelle (ausgezahlt, genommen)

        public UeberstundenArtEintrag(UberstundenEintragArt art, string bezeichnung)
        {
            this.Art = art;
            this.Bezeichnung = bezeichnung;
        }

        public UberstundenEintragArt Art { get; set; }
        public string Bezeichnung { get; set; }
    }
}
