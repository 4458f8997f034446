/*
 * Checks a calendar entry before it is stored: against the same user's other active entries, the
 * absences of his deputy, the entries in which he is deputy, his remaining leave or overtime, and
 * the minimum attendance of skills. Each problem goes through Finding, which records an action
 * message and returns its level, so the deputy test can OR several levels together. Overlap and
 * HalfDays decide whether two entries take the same time, and ActiveEntriesOf loads the entries
 * that the tests compare against. AdjustCollidingEntry cancels, shortens or splits a collided
 * entry so that the new one fits. MayAdjustCollision from TestForCollisions says whether every
 * severe collision involves an entry that this adjustment may touch.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// The tests before an entry is stored: collisions with the user's other entries (by the
    /// collision rule of the types, OFF, WARNING or CRITICAL), with his deputy's absences and the
    /// entries he stands in for, leave or overtime that it would exceed, and skills that would be
    /// missing. Each finding leaves an action message.
    /// </summary>
    public partial class AbsenceManager
    {
        /// <summary>
        /// Collects every overlapping active entry of the same user. The stricter of the two types'
        /// collision rules sets the level of each collision.
        /// </summary>
        public CollisionTestResults TestForCollisions(CalendarEntry entry, User entryUser)
        {
            CollisionTestResults results = new CollisionTestResults();
            // An entry that is already stored is not compared with itself. ActiveEntriesOf narrows
            // the candidates by whole days, and Overlap then narrows them by hours or half days.
            foreach (CalendarEntry other in ActiveEntriesOf(entryUser.ID, entry.EntryStart, entry.EntryEnd).Where(o => o.ID != entry.ID && Overlap(entry, o)))
            {
                // CRITICAL wins over WARNING, and WARNING wins over OFF. For example, WARNING
                // against CRITICAL gives CRITICAL, and WARNING against OFF gives WARNING. Any
                // other value, empty included, counts as OFF.
                string rule = new[] { entry.Type.CollisionTypeX, other.Type.CollisionTypeX }.Contains("CRITICAL") ? "CRITICAL"
                    : new[] { entry.Type.CollisionTypeX, other.Type.CollisionTypeX }.Contains("WARNING") ? "WARNING" : "OFF";
                if (rule == "OFF")
                    continue;
                EntryCreationWarningLevel level = rule == "CRITICAL" ? EntryCreationWarningLevel.Severe : EntryCreationWarningLevel.Warning;
                results.EntryCollisions.Add(new CalendarEntryCollision { CollidedEntry = other, CollisionLevel = level });
                Finding(level, entryUser, string.Format(L("{0} collides with {1} of {2}.", "{0} überschneidet sich mit {1} von {2}."),
                                                        entry.Type.AbsName, other, entryUser.UserFullName));
            }
            // Only Severe collisions count here, so warnings alone leave MayAdjustCollision false.
            List<CalendarEntry> severe = results.EntryCollisions.Where(c => c.CollisionLevel == EntryCreationWarningLevel.Severe).Select(c => c.CollidedEntry).ToList();
            // This is true only when there is at least one severe collision and no severely
            // collided entry is a VACATION_LOCK or gets a non-null answer from Refusal for a
            // CHANGE.
            results.MayAdjustCollision = severe.Count > 0 && severe.All(o => o.Type.CalClass != "VACATION_LOCK" && Refusal(o, "CHANGE") == null);
            return results;
        }

        /// <summary>
        /// Whether the deputy is absent himself while standing in, whether the user is to stand in
        /// for someone else at that time (the entries naming him as deputy, loaded here unless
        /// given), and whether a deputy the user needs is missing.
        /// </summary>
        public EntryCreationWarningLevel TestForDeputyCollisions(CalendarEntry entry, AbsenceUser entryUser, CalendarEntryList deputyEntries = null)
        {
            EntryCreationWarningLevel level = EntryCreationWarningLevel.None;
            // Entries whose type is not an absence get None without any test.
            if (!entry.Type.IsAbsence)
                return level;
            EntryCreationWarningLevel found = GetGlobalParameter("DEPUTY_ENTRY_COLLISION_ACTION") == "ERROR" ? EntryCreationWarningLevel.Severe : EntryCreationWarningLevel.Warning;
            // A deputy with ID 0 counts as none. Each overlapping absence of the deputy gives its
            // own finding.
            if (entry.Deputy != null && entry.Deputy.ID > 0)
                foreach (CalendarEntry other in ActiveEntriesOf(entry.Deputy.ID, entry.EntryStart, entry.EntryEnd).Where(o => o.Type.IsAbsence && Overlap(entry, o)))
                    level |= Finding(found, entryUser, string.Format(L("The deputy {0} is absent himself: {1}.", "Der Stellvertreter {0} ist selbst abwesend: {1}."),
                                                                     entry.Deputy.UserFullName, other));
            // A caller that already holds the entries naming the user as deputy can pass them in
            // and save this load.
            CalendarEntryList standIns = deputyEntries ??
                GetCalendarEntriesOfDeputies(new[] { entryUser }, entry.EntryStart, entry.EntryEnd, true, false, false);
            // Skips the user's own entries, the entry itself, deleted entries and disapproved
            // ones.
            foreach (CalendarEntry other in standIns.Where(o => o.User.ID != entryUser.ID && o.ID != entry.ID && !o.IsDeleted && o.ActualStatus != "DISAPPROVAL" && Overlap(entry, o)))
                level |= Finding(found, entryUser, string.Format(L("{0} stands in for {1} at that time: {2}.", "{0} vertritt zu der Zeit {1}: {2}."),
                                                                 entryUser.UserFullName, other.User.UserFullName, other));

            // Reloads the user and falls back to the passed object when the load answers null.
            AbsenceUser user = GetUser(entryUser.ID, false, false, true, false) ?? entryUser;
            bool needed = user.UserDefinedApproval ? ApprovalSettingFor(user, entry.Type).DeputyNeeded : user.SubstitutionRequired;
            // A missing deputy is reported only when the length exceeds SubstitutionLimit. With a
            // limit of 3, a 3-day absence passes and a 4-day absence is reported. Action None
            // turns the check off, Fail gives Severe, and any other value gives Warning.
            if ((entry.Deputy == null || entry.Deputy.ID == 0) && needed && entry.TotalLengthInDays > user.SubstitutionLimit &&
                user.SubstitutionLimitAction != SubstitutionLimitActionType.None)
                level |= Finding(user.SubstitutionLimitAction == SubstitutionLimitActionType.Fail ? EntryCreationWarningLevel.Severe : EntryCreationWarningLevel.Warning,
                                 entryUser, string.Format(L("{0} needs a deputy.", "{0} braucht einen Stellvertreter."), entryUser.UserFullName));
            return level;
        }

        /// <summary>
        /// Makes room for the entry in an entry it collides with: that one is cancelled when the
        /// entry covers it, else shortened; when the entry lies inside it, the part after the entry
        /// becomes an entry of its own with the same status. Answers the ID of the entry changed or
        /// made, 0 when they do not meet.
        /// </summary>
        public ulong AdjustCollidingEntry(CalendarEntry collided, CalendarEntry entry)
        {
            if (!Overlap(entry, collided))
                return 0;
            string message = string.Empty;
            // These compare dates only, so half-day flags do not matter for choosing the case. For
            // example, an entry from the 1st to the 10th covers a collided entry from the 3rd to
            // the 5th at both ends.
            bool coversStart = entry.EntryStart.Date <= collided.EntryStart.Date;
            bool coversEnd = entry.EntryEnd.Date >= collided.EntryEnd.Date;
            // When the entry covers both ends, the collided entry is cancelled entirely, and the
            // method answers whatever SetCalendarEntry returns.
            if (coversStart && coversEnd)
                return SetCalendarEntry(collided, "CANCELATION", false, ref message, false, string.Empty, null, false);
            // In this case the entry lies strictly inside. For example, with a collided entry from
            // the 1st to the 10th and an entry from the 4th to the 6th, a tail from the 7th to the
            // 10th is created and the collided entry becomes the 1st to the 3rd.
            if (!coversStart && !coversEnd)
            {
                // The tail is built before the collided entry is shortened, because it reads
                // collided.EntryEnd. It starts as a full day, on the day after the entry ends.
                CalendarEntry tail = new CalendarEntry(entry.EntryEnd.Date.AddDays(1), collided.EntryEnd, 0, collided.Type, collided.User, collided.Caption,
                                                       collided.Visible, collided.Deputy, collided.EntryDayTime, collided.OverTimeMinutes, null, collided.Comment)
                { EndVormittag = collided.EndVormittag, SerialID = collided.SerialID };
                SetCalendarEntry(tail, "CREATE", false, ref message, false, string.Empty, null, true);
                // The tail is stored as CREATE first. When the collided entry had any other
                // status, a change row and a calculation with that status give the tail the same
                // status. This happens only if the tail got an ID.
                if (tail.ID > 0 && collided.ActualStatus != "CREATE")
                {
                    Execute("INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (@p0, @p1, @p2, @p3)",
                            tail.ID, LoggedUser.ID, DateTime.Now, collided.ActualStatus);
                    WriteCalculation(tail, collided.ActualStatus);
                }
                // The collided entry now ends on the full day before the entry begins.
                collided.EntryEnd = entry.EntryStart.Date.AddDays(-1);
                collided.EndVormittag = false;
                SetCalendarEntry(collided, "CHANGE", false, ref message, false, string.Empty, null, true);
                // Answers the tail's ID, not the ID of the shortened entry.
                return tail.ID;
            }
            // When the entry covers only the start, the collided entry begins on the morning after
            // the entry ends. For example, a collided entry from the 5th to the 10th and an entry
            // from the 3rd to the 6th leave the 7th to the 10th.
            if (coversStart)
            {
                collided.EntryStart = entry.EntryEnd.Date.AddDays(1);
                collided.StartNachmittag = false;
            }
            else
            {
                // When the entry covers only the end, the collided entry ends on the day before
                // the entry starts. For example, a collided entry from the 1st to the 8th and an
                // entry from the 6th to the 12th leave the 1st to the 5th.
                collided.EntryEnd = entry.EntryStart.Date.AddDays(-1);
                collided.EndVormittag = false;
            }
            return SetCalendarEntry(collided, "CHANGE", false, ref message, false, string.Empty, null, true);
        }

        /// <summary>
        /// Whether the entry would take more leave than remains in its year (REMAINING_LEAVE_OVERRUN
        /// allows it with a warning, else REMAINING_LEAVE_EXCEEDING_ACTION decides), or more
        /// overtime than the account holds beyond OVERTIME_OVERCHARGE_LIMIT minutes in the red
        /// (OVERTIME_EXCEEDING_ACTION decides).
        /// </summary>
        public EntryCreationWarningLevel EntryExceeds(CalendarEntry template, AbsenceUser user)
        {
            // The stored copy of an edited entry lets its current charge or minutes be given back,
            // so that they are not counted twice.
            CalendarEntry stored = template.ID > 0 ? GetCalendarEntryByID(template.ID) : null;
            if (template.Type.CalClass == "LEAVESUB_ABSENCE")
            {
                // The statistics are those of the start year only, so an entry that crosses the
                // year end is measured against that year.
                VacationYearStatistics stats = GetVacationYearStatisticsForUserWithID(user.ID, template.EntryStart.Year, AbsenceManagementUtil.EndOfYear(template.EntryStart.Year),
                                                                                     false, DateTime.MinValue, DateTime.MinValue);
                // A fresh entry for the calculation user, used only to get the charge in days. The
                // check below negates that charge, so a leave charge is a negative number.
                CalendarEntry counted = new CalendarEntry(template.EntryStart, template.EntryEnd, 0, template.Type, CalculationUser(user.ID), "", true, null,
                                                          template.EntryDayTime, 0, null, "")
                { StartNachmittag = template.StartNachmittag, EndVormittag = template.EndVormittag };
                // Without statistics, 0 days remain. When applications are not calculated, the
                // requested subtractions are taken off as well.
                decimal remaining = stats == null ? 0 : stats.LeaveRemaining - (stats.CalculateApplications ? 0 : stats.LeaveSubtractionsRequested);
                // Subtracting a negative charge gives the stored leave back. For example, with 2
                // days remaining and a stored charge of -3, 5 days remain, so an edit charging -4
                // passes.
                if (stored != null && stored.Type.CalClass == "LEAVESUB_ABSENCE" && (stored.IsCompleted || stored.IsPending))
                    remaining -= stored.TotalChargeValueInDays;
                // The comparison is strict, so using up exactly the remaining days passes.
                if (-counted.TotalChargeValueInDays > remaining)
                    return Finding(GetGlobalParameter("REMAINING_LEAVE_OVERRUN") == "1" || GetGlobalParameter("REMAINING_LEAVE_EXCEEDING_ACTION") != "ERROR"
                                       ? EntryCreationWarningLevel.Warning : EntryCreationWarningLevel.Severe,
                                   user, string.Format(L("{0} days of leave remain for {1} in {2}.", "{1} hat {2} noch {0} Tage Urlaub."),
                                                       remaining.ToString("0.##"), user.UserFullName, template.EntryStart.Year));
            }
            else if (template.Type.CalClass == "OVERTIME_TAKEN")
            {
                int limit;
                // Only the text before the first '.' or ',' is parsed, so "120.5" becomes 120.
                // Unparsable text leaves the limit at 0.
                int.TryParse(GetGlobalParameter("OVERTIME_OVERCHARGE_LIMIT").Split('.', ',')[0], out limit);
                int available = OvertimeBalanceMinutes(user.ID, template.EntryStart) +
                                (stored != null && stored.Type.CalClass == "OVERTIME_TAKEN" && !stored.IsDeleted ? stored.OverTimeMinutes : 0);
                // For example, with a balance of 60, a limit of 120 and 200 minutes taken, 60 -
                // 200 = -140 is less than -120, which is a finding. Taking 180 minutes gives -120
                // and passes.
                if (available - template.OverTimeMinutes < -limit)
                    return Finding(GetGlobalParameter("OVERTIME_EXCEEDING_ACTION") == "ERROR" ? EntryCreationWarningLevel.Severe : EntryCreationWarningLevel.Warning,
                                   user, string.Format(L("{0} has {1} hours of overtime.", "{0} hat {1} Überstunden."), user.UserFullName, (available / 60m).ToString("0.##")));
            }
            return EntryCreationWarningLevel.None;
        }

        /// <summary>
        /// Whether on every day enough users with each active skill (its Availability) are
        /// present: not absent by an entry, nor by the time spans given for users (the entries to
        /// be made). The skills that fall short go into attendSkills.
        /// </summary>
        public bool TestSkillAttendanceOnDates(List<DateTime> dates, Dictionary<ulong, List<Tuple<DateTime, DateTime>>> userExclusions, ref List<Skill> attendSkills)
        {
            // A list passed in keeps its skills, and the answer becomes Count == 0. So a non-empty
            // list passed in always leads to false.
            if (attendSkills == null)
                attendSkills = new List<Skill>();
            // Only enabled skills with a minimum above 0 count, and only users who have the skill
            // and are not deleted. A skill that no such user has never appears, so it is never
            // reported.
            DataTable skills = Query("SELECT s.skillID, s.skill, s.minAvailable, us.userID FROM Skill s INNER JOIN User_has_Skill us ON us.skillID = s.skillID " +
                                     "INNER JOIN [User] u ON u.userID = us.userID WHERE s.enabled = 1 AND s.minAvailable > 0 AND us.knowledge > 0 AND u.deleted = 0");
            foreach (IGrouping<int, DataRow> skill in skills.Rows.Cast<DataRow>().GroupBy(r => Convert.ToInt32(r["skillID"])))
            {
                int needed = Convert.ToInt32(skill.First()["minAvailable"]);
                // Time of day is dropped, and a date given twice is tested once.
                foreach (DateTime day in dates.Select(d => d.Date).Distinct())
                {
                    // A user counts as present unless an exclusion span covers the day, dates
                    // inclusive, or an active absence entry has a share above 0 on that day.
                    int present = skill.Select(r => EntryID(r["userID"])).Distinct().Count(id =>
                        !(userExclusions != null && userExclusions.ContainsKey(id) && userExclusions[id].Any(t => t.Item1.Date <= day && t.Item2.Date >= day)) &&
                        !ActiveEntriesOf(id, day, day.AddDays(1).AddSeconds(-1)).Any(ce => ce.Type.IsAbsence && ce.GetDayShare(day) > 0));
                    // For example, with a minimum of 2 and three holders of whom one is absent, 2
                    // are present and the day passes.
                    if (present >= needed)
                        continue;
                    // Each short skill is added once, but every short day gets its own warning.
                    if (!attendSkills.Any(s => s.ID == skill.Key))
                        attendSkills.Add(new Skill { ID = skill.Key, Name = Text(skill.First()["skill"]), Availability = needed, Active = true });
                    Finding(EntryCreationWarningLevel.Warning, LoggedUser, string.Format(L("On {0} only {1} of {2} users with the skill {3} are present.",
                                                                                           "Am {0} sind nur {1} von {2} Mitarbeitern mit der Qualifikation {3} anwesend."),
                                                                                         day.ToShortDateString(), present, needed, Text(skill.First()["skill"])));
                }
            }
            return attendSkills.Count == 0;
        }

        /// <summary>
        /// Loads the user's entries that SqlEntryIsActive admits and that touch the span widened to
        /// whole days. For example, 3 May 14:00 to 5 May 09:00 becomes 3 May 00:00 to 5 May
        /// 23:59:59.
        /// </summary>
        private CalendarEntryList ActiveEntriesOf(ulong userID, DateTime start, DateTime end)
        {
            return LoadEntries("ce.userID = @p0 AND ce.entryStart <= @p2 AND ce.entryEnd >= @p1 AND " + SqlEntryIsActive,
                               new object[] { userID, start.Date, end.Date.AddDays(1).AddSeconds(-1) }, null);
        }

        /// <summary>
        /// Whether two entries take the same time: two of overtime by their hours, others by the
        /// half days they cover.
        /// </summary>
        private static bool Overlap(CalendarEntry a, CalendarEntry b)
        {
            // The intervals are half-open, so 8:00–10:00 and 10:00–12:00 do not overlap. Equal
            // starts always count, even for zero-length entries.
            if (a.Type.IsOvertime && b.Type.IsOvertime)
                return a.EntryStart < b.EntryEnd && b.EntryStart < a.EntryEnd || a.EntryStart == b.EntryStart;
            // Walks a's days and ANDs the half-day masks. For example, an entry ending on the
            // morning of the 5th and one starting on the afternoon of the 5th give 1 & 2 = 0, so
            // no overlap.
            for (DateTime day = a.EntryStart.Date; day <= a.EntryEnd.Date; day = day.AddDays(1))
                if ((HalfDays(a, day) & HalfDays(b, day)) != 0)
                    return true;
            return false;
        }

        /// <summary>
        /// The halves of the day that the entry takes: 1 the morning, 2 the afternoon.
        /// </summary>
        private static int HalfDays(CalendarEntry entry, DateTime day)
        {
            if (day < entry.EntryStart.Date || day > entry.EntryEnd.Date)
                return 0;
            // A missing day time counts as all day. Any ID other than MORNING or AFTERNOON also
            // gives both halves, 3.
            string dayTime = entry.EntryDayTime == null ? "ALL_DAY" : entry.EntryDayTime.ID;
            int halves = dayTime == "MORNING" ? 1 : dayTime == "AFTERNOON" ? 2 : 3;
            // On the first day, an afternoon start keeps only the afternoon. An all-day entry
            // gives 3 & 2 = 2, and a morning entry gives 1 & 2 = 0.
            if (day == entry.EntryStart.Date && entry.StartNachmittag)
                halves &= 2;
            if (day == entry.EntryEnd.Date && entry.EndVormittag)
                halves &= 1;
            return halves;
        }

        /// <summary>
        /// Severe becomes an ERROR message and every other level a WARNING. The level is returned
        /// so that callers can return it or OR it.
        /// </summary>
        private EntryCreationWarningLevel Finding(EntryCreationWarningLevel level, User user, string text)
        {
            InsertActionInfo(new ActionMessageEX
            {
                ActionType = level == EntryCreationWarningLevel.Severe ? AType.ERROR : AType.WARNING,
                AssociatedUser = user,
                ShortText = text,
                LongText = text
            });
            return level;
        }
    }
}
