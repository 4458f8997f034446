/*
 * Holds one month's overtime figures as doubles, apart from four bool flags. It stores paid, taken
 * and withdrawn amounts for working time, the standard account and the special account, then the
 * monthly Soll/Ist difference and further values for expiry, capping, withdrawal and the standard
 * account maximum, plus previous and current balances. The class only stores values; nothing here
 * computes or checks them, so keeping them consistent is up to whoever fills it.
 */
namespace Evrolor.Zeiterfassung.Data.Overtime
{
    public class UeberstundenMonatswerte
    {
        public double UeAusgezahltArbeitszeit { get; set; }
        public double UeGenommenArbeitszeit { get; set; }
        public double UeEntnommenArbeitszeit { get; set; }

        public double UeAusgezahltStandardkonto { get; set; }

        public double UeGenommenStandardkonto { get; set; }

        public double UeEntnommenStandardkonto { get; set; }

        public double UeAusgezahltSonderkonto { get; set; }

        public double UeGenommenSonderkonto { get; set; }

        public double UeEntnommenSonderkonto { get; set; }

        /// <summary>
        /// Doubles carry no unit, so every writer and reader of this class must agree on one unit
        /// across all fields.
        /// </summary>
        public double MonatSollIstDiff { get; set; }

        /// <summary>
        /// Each Einstellung value sits beside its outcome fields: Verfall with IstVerfallen,
        /// Verfallen and NachVerfall, and Kappung with IstGekappt, Gekappt and NachKappung. This
        /// lets both the setting and its result be kept together.
        /// </summary>
        public double EinstellungMonatVerfall { get; set; }

        public bool IstVerfallen { get; set; }

        public double Verfallen { get; set; }

        public double NachVerfall { get; set; }

        public double EinstellungMonatKappung { get; set; }

        public bool IstGekappt { get; set; }

        public double Gekappt { get; set; }

        public double NachKappung { get; set; }


        /// <summary>
        /// The flag sits next to NachEntnahme, so a caller can tell whether a withdrawal applied as
        /// well as the value after it.
        /// </summary>
        public bool IstEntnommen { get; set; }

        public double NachEntnahme { get; set; }

        public double StandardkontoVormonat { get; set; }

        public double SonderkontoVormonat { get; set; }

        public double StandardkontoNachEntnahme { get; set; }

        public double StandardkontoUeberlauf { get; set; }

        public double StandardkontoNachArbeitszeitVerrechnung { get; set; }

        /// <summary>
        /// Setting for the standard account limit, paired with IstStandardkontoMaxKappung and
        /// StandardkontoNachKappung.
        /// </summary>
        public double EinstellungMaxStandardkonto { get; set; }

        public bool IstStandardkontoMaxKappung { get; set; }

        public double StandardkontoNachKappung { get; set; }

        public double StandardkontoAktuell { get; set; }

        public double SonderkontoAktuell { get; set; }
    }
}
