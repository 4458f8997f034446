/*
 * Stores one employee's overtime balance for a month and account type as a decimal, together with
 * an int BerechnungsverfahrenAutopausen value and a comment.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Overtime
{
    public class UeberstundenStandDesMitarbeiters
    {
        public long MitarbeiterId { get; set; }

        public DateTime Monat { get; set; }

        public decimal UeberstundenStand { get; set; }

        public UeberstundenkontoTyp KontoTyp { get; set; }

        public int BerechnungsverfahrenAutopausen { get; set; }

        public string Kommentar { get; set; }
    }
}
