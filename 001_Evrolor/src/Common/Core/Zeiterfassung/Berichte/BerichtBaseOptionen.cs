/*
 * Declares two report option classes derived from BasisBerichtOptionen, each with a parameterless
 * constructor that only calls the base one. One holds a Von/Bis range with a list of entries, and
 * the other holds one day and an employee.
 */
using System;
using System.Collections.Generic;
using Evrolor.Common;
using Evrolor.Common.Utils;
using Evrolor.Common.Utils.Option;
using Evrolor.Zeiterfassung.Data;


namespace Evrolor.Common.Core.Zeiterfassung.Berichte
{
    public class BerichtOptionenMonatlichAnwesenheitAbwesenheit : BasisBerichtOptionen
    {
        public BerichtOptionenMonatlichAnwesenheitAbwesenheit()
            : base()
        {
        }

        public DateTime Von { get; set; }
        public DateTime Bis { get; set; }

        /// <summary>
        /// This has no initializer, so the list is null until a caller assigns it.
        /// </summary>
        public List<EvrolorAnAbwesenheitPresentationElement> AnAbwesenheiten { get; set; }
    }


    public class BerichtOptionenWochentlichKleinstarbeitnehmer : BasisBerichtOptionen
    {
        public DateTime TagInDerWoche { get; set; }

        public Evrolor.Zeiterfassung.Data.Mitarbeiter MaAusgewaehlt { get; set; }

        public BerichtOptionenWochentlichKleinstarbeitnehmer()
            : base()
        {
        }
    }
}
