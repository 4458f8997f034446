using System;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Zeiterfassung.Data.Overtime;
using Evrolor.Zeiterfassung.Logic;
using EvroLor.AbsenceManagement;
using EvroLor.Utils;

namespace UMLib
{
    /// <summary>
    /// Calendar entries of the leave manager as the time tracking books them.
    /// </summary>
    public static class EntryService
    {
        /// <summary>
        /// The overtime withdrawal (time off on the standard account) that a time-account absence
        /// books: from the entry of the creation request when there is one, else from entry; its
        /// hours are the planned work time of the days it covers, half days halved. Null while that
        /// entry is not stored.
        /// </summary>
        public static UeberstundenAntrag GetUeberstundenEntry(CalendarEntry entry, bool zeIsActive, AbsenceManager um4, AbstractBusinessFacade facade, CalendarEntryCreationRequest entryReq)
        {
            CalendarEntry eintrag = entryReq != null ? entryReq.CreationEntry : entry;
            if (eintrag == null || eintrag.ID == 0)
                return null;

            UeberstundenAntrag antrag = new UeberstundenAntrag
            {
                MitarbeiterId = eintrag.User.ID,
                MitarbeiterAngemeldetId = um4.LoggedUser.ID,
                Datum = eintrag.EntryStart,
                KontoTyp = UeberstundenkontoTyp.STANDARD,
                EntnahmeArt = UberstundenEintragArt.FREIZEITAUSGLEICH,
                Kommentar = eintrag.Comment ?? string.Empty,
                CalendarEntryId = eintrag.ID
            };
            switch (eintrag.EntryDayTime.ID)
            {
                case "MORNING": antrag.Tageszeit = EventTimeTypes.MORNING; break;
                case "AFTERNOON": antrag.Tageszeit = EventTimeTypes.AFTERNOON; break;
                default: antrag.Tageszeit = EventTimeTypes.ALLDAY; break;
            }

            if (zeIsActive)
            {
                Mitarbeiter mitarbeiter = new Mitarbeiter { ID = eintrag.User.ID, KtxId = eintrag.User.ID, KtxTyp = KontextTyp.Mitarbeiter };
                decimal minuten = 0;
                foreach (CalendarEntryDay tag in eintrag.EntryDays)
                {
                    decimal? schicht = facade.GetWorkTimeOnDay(tag.DayDate, mitarbeiter).Worktime;
                    minuten += tag.DayMultiplier * (schicht ?? eintrag.User.WorkTimeOnDay(tag.DayDate.DayOfWeek));
                }
                antrag.Stunden = TimeSpan.FromMinutes((double)minuten);
            }
            return antrag;
        }
    }
}
