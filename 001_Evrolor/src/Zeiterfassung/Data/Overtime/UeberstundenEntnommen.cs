/*
 * Groups six TimeSpan totals, paid out and taken, each kept separately for working time, the
 * standard account and the special account.
 */
using System;

namespace Evrolor.Zeiterfassung.Data.Overtime
{
    public class UeberstundenEntnommen
    {
        public TimeSpan AusbezahltArbeitszeit { get; set; }
        public TimeSpan GenommenArbeitszeit { get; set; }

        public TimeSpan AusgezahltStandardkonto { get; set; }
        public TimeSpan GenommenStandardkonto { get; set; }

        public TimeSpan AusgezahltSonderkonto { get; set; }
        public TimeSpan GenommenSonderkonto { get; set; }
    }
}
