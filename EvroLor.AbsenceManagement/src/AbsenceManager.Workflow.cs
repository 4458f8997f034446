using System;
using System.Collections.Generic;
using System.Linq;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// The workflow of an entry: CREATE, PLAN, APPLICATION, DEPUTYAPPROVAL (the deputy agrees),
    /// PARTIALAPPROVAL (one of several approvals), APPROVAL, DISAPPROVAL, CANCELAPPLICATION (the
    /// user asks to cancel an approved entry) and CANCELATION; who may take which step, and the
    /// messages and action information each step leaves.
    /// </summary>
    public partial class AbsenceManager
    {
        private static readonly string[] PendingStatuses = { "APPLICATION", "DEPUTYAPPROVAL", "PARTIALAPPROVAL" };

        public ulong SetCalendarEntry(CalendarEntry entry, string change, bool withMessage)
        {
            string message = string.Empty;
            return SetCalendarEntry(entry, change, withMessage, ref message, false, string.Empty, null, false);
        }

        /// <summary>
        /// Stores the entry and takes the workflow step "change" (or, for CREATE, stores a new
        /// entry; for CHANGE or its present status, only its data, noted as a MODIFICATION). Answers the entry's ID, 0 when
        /// the step is not allowed (message tells why, and withMessage reports it). An application
        /// that needs no approval is approved at once; an approval of an entry that needs several
        /// becomes a partial approval until enough leaders have approved. mailChange DEPUTYAPPROVAL
        /// marks a disapproval by the deputy. exceeds notes in the messages that the entry goes
        /// beyond the remaining leave or overtime.
        /// </summary>
        public ulong SetCalendarEntry(CalendarEntry entry, string change, bool withMessage, ref string message, bool exceeds, string mailChange,
                                      Dictionary<CustomField, string> userFieldValues, bool skipMails)
        {
            CalendarEntry stored = entry.ID > 0 ? LoadEntries("ce.calendarEntryID = @p0", new object[] { entry.ID }, null).FirstOrDefault() : null;
            string current = stored == null ? "CREATE" : stored.ActualStatus;
            if (stored != null)
                entry.ActualStatus = current;
            if (change == "CANCELATION" && CheckIfCancelOrCancelApplication(entry) == "CANCELAPPLICATION")
                change = "CANCELAPPLICATION";
            bool step = change != "CREATE" && change != "CHANGE" && change != current;
            if (!CheckCalendarEntryAction(entry, step ? change : "CHANGE", withMessage, ref message))
                return 0;

            AbsenceUser user = GetUser(entry.User.ID, false, false, true, false) ?? entry.User;
            StoreEntry(entry);
            string status = current;
            if (change != "CREATE" && !step)
                Execute("INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (@p0, @p1, @p2, 'MODIFICATION')",
                        entry.ID, LoggedUser.ID, DateTime.Now);
            else
            {
                status = change == "CREATE" ? "CREATE" : NextStatus(entry, user, change, current, stored);
                Execute("INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (@p0, @p1, @p2, @p3)",
                        entry.ID, LoggedUser.ID, DateTime.Now, status);
                entry.ChangeEntries = stored == null ? new List<CalendarEntryChange>() : stored.ChangeEntries;
                entry.ChangeEntries.Add(new CalendarEntryChange(status, StatusName(status), DateTime.Now, LoggedUser));
                entry.ActualStatus = status;
            }
            WriteCalculation(entry, status);
            if (userFieldValues != null)
                foreach (KeyValuePair<CustomField, string> field in userFieldValues)
                {
                    Execute("DELETE FROM CalendarEntryUserFieldValue WHERE calendarEntryID = @p0 AND calendarEntryUserFieldID = @p1", entry.ID, field.Key.ID);
                    Execute("INSERT INTO CalendarEntryUserFieldValue (calendarEntryID, calendarEntryUserFieldID, fieldValue) VALUES (@p0, @p1, @p2)",
                            entry.ID, field.Key.ID, field.Value ?? string.Empty);
                }

            if (step)
            {
                InsertActionInfo(new ActionMessageEX
                {
                    ActionType = AType.INFORMATION,
                    AssociatedUser = user,
                    ShortText = string.Format(L("{0} of {1}: {2}", "{0} von {1}: {2}"), entry.Type.AbsName, user.UserFullName, StatusName(status)),
                    LongText = string.Format(L("{0} of {1} from {2} to {3}: {4}", "{0} von {1} vom {2} bis {3}: {4}"),
                                             entry.Type.AbsName, user.UserFullName, entry.FormattedStart, entry.FormattedEnd, StatusName(status))
                });
                if (!skipMails)
                    SendEntryMessages(entry, user, status, mailChange, exceeds);
            }
            return entry.ID;
        }

        /// <summary>
        /// The status a step leads to.
        /// </summary>
        private string NextStatus(CalendarEntry entry, AbsenceUser user, string change, string current, CalendarEntry stored)
        {
            CalendarEntryTypeApprovalSetting setting = ApprovalSettingFor(user, entry.Type);
            if (change == "APPLICATION" && !setting.NeedsApproval)
                return "APPROVAL";
            if (change == "APPROVAL" && current != "CANCELAPPLICATION" && setting.MultipleApproval && user.EntryApprovalCount > 1)
            {
                List<CalendarEntryChange> history = stored == null ? new List<CalendarEntryChange>() : stored.ChangeEntries;
                int since = history.FindLastIndex(c => c.ChangeID == "APPLICATION");
                int approvers = history.Skip(since + 1).Where(c => c.ChangeID == "PARTIALAPPROVAL").Select(c => c.ChangerUser.ID)
                                       .Concat(new[] { LoggedUser.ID }).Distinct().Count();
                return approvers < user.EntryApprovalCount ? "PARTIALAPPROVAL" : "APPROVAL";
            }
            return change;
        }

        /// <summary>
        /// Whether the logged user may take the step (CHANGE, or a stored entry's present status:
        /// store the entry's data); when not, message tells why, and withMessage adds it to the
        /// action information.
        /// </summary>
        public bool CheckCalendarEntryAction(CalendarEntry entry, string change, bool withMessage, ref string message)
        {
            string refusal = Refusal(entry, entry.ID > 0 && change == entry.ActualStatus ? "CHANGE" : change);
            if (refusal == null)
                return true;
            message = refusal;
            if (withMessage)
                InsertActionInfo(new ActionMessageEX { ActionType = AType.ERROR, AssociatedUser = entry.User, ShortText = refusal, LongText = refusal });
            return false;
        }

        private string Refusal(CalendarEntry entry, string change)
        {
            if (!LoggedUser.Authenticated)
                return L("Nobody is logged on.", "Es ist niemand angemeldet.");
            foreach (int year in new[] { entry.EntryStart.Year, entry.EntryEnd.Year })
                if (IsLockedYear(year))
                    return string.Format(L("The year {0} is locked.", "Das Jahr {0} ist gesperrt."), year);

            string current = entry.ID == 0 ? "CREATE" : entry.ActualStatus;
            bool all = LoggedUser.ID == 0 || LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_ALL");
            bool own = entry.User.ID == LoggedUser.ID;
            int level = LevelOfLoggedUserOver(entry.User);
            bool editor = all || own || level > User.LVL_STANDARD || LoggedUser.HasAuthorisation("UM_USR_CAN_CHANGE_APPLICANT");
            bool approver = all || MayApprove(entry, own, level);
            bool deputy = entry.Deputy != null && entry.Deputy.ID > 0 && entry.Deputy.ID == LoggedUser.ID;
            string notAllowed = string.Format(L("You may not set the entry to \"{0}\".", "Sie dürfen den Eintrag nicht auf \"{0}\" setzen."), StatusName(change));
            string wrongStatus = string.Format(L("An entry with the status \"{0}\" can not be set to \"{1}\".", "Ein Eintrag mit dem Status \"{0}\" kann nicht auf \"{1}\" gesetzt werden."),
                                               StatusName(current), StatusName(change));
            switch (change)
            {
                case "CREATE":
                case "CHANGE":
                case "PLAN":
                case "APPLICATION":
                    if (!editor)
                        return notAllowed;
                    return (change == "PLAN" || change == "APPLICATION") && current != "CREATE" && current != "PLAN" ? wrongStatus : null;
                case "DEPUTYAPPROVAL":
                    if (!deputy && !all)
                        return notAllowed;
                    return current != "APPLICATION" ? wrongStatus : null;
                case "APPROVAL":
                    if (!approver && (!editor || ApprovalSettingFor(entry.User, entry.Type).NeedsApproval))
                        return notAllowed;
                    if (current == "PARTIALAPPROVAL" && entry.HasPartialApprovalBy(LoggedUser))
                        return L("You have approved this entry already.", "Sie haben diesen Eintrag bereits genehmigt.");
                    return current == "CREATE" || current == "PLAN" || current == "CANCELAPPLICATION" || PendingStatuses.Contains(current) ? null : wrongStatus;
                case "DISAPPROVAL":
                    if (!approver && !(deputy && current == "APPLICATION"))
                        return notAllowed;
                    return PendingStatuses.Contains(current) ? null : wrongStatus;
                case "CANCELAPPLICATION":
                    if (!editor)
                        return notAllowed;
                    return current != "APPROVAL" ? wrongStatus : null;
                case "CANCELATION":
                    if (!editor && !approver)
                        return notAllowed;
                    return current == "CANCELATION" || current == "DISAPPROVAL" || current == "DELETION" ? wrongStatus : null;
                default:
                    return wrongStatus;
            }
        }

        /// <summary>
        /// Leaders approve the entries of their units, assistants where their rights or the type
        /// let them; one's own entries only where leaders may approve theirs or the user may
        /// complete entries.
        /// </summary>
        private bool MayApprove(CalendarEntry entry, bool own, int level)
        {
            if (own)
                return LoggedUser.HasAuthorisation("UM_USR_CAN_COMPLETE_ENTRIES") ||
                       (level == User.LVL_LEADER && GetGlobalParameter("LEADER_MAY_APPROVE_OWN_ENTRIES") == "1");
            return level == User.LVL_LEADER ||
                   (level == User.LVL_ASSISTANT && (entry.Type.FullAssistantRights || LoggedUser.HasAuthorisation("UM_TA_CAN_CREATE_AND_APPROVE_ENTRIES") ||
                                                    LoggedUser.HasAuthorisation("UM_TA_CAN_ALLOWED_ALL")));
        }

        /// <summary>
        /// The level (leader, assistant, none) the logged user holds in the unit of the user among
        /// the units he may administer; the administrator counts as leader of all.
        /// </summary>
        private int LevelOfLoggedUserOver(User user)
        {
            if (LoggedUser.ID == 0)
                return User.LVL_LEADER;
            AbsenceOrganisationalUnit unit = AuthOrgUnits.GetOrganisationalUnitByIDInTrees(user.OrgUnit.ID) as AbsenceOrganisationalUnit;
            return unit == null ? User.LVL_STANDARD : unit.OrgUnitLevelOfLoggedUser;
        }

        /// <summary>
        /// CANCELATION when the logged user may cancel the entry himself (he approves it, or it is
        /// not approved yet, or its type needs no approval), else CANCELAPPLICATION: he can only ask
        /// for it to be cancelled.
        /// </summary>
        public string CheckIfCancelOrCancelApplication(CalendarEntry entry)
        {
            bool all = LoggedUser.ID == 0 || LoggedUser.HasAuthorisation("UM_ENTRY_CHANGE_ALL");
            if (all || MayApprove(entry, entry.User.ID == LoggedUser.ID, LevelOfLoggedUserOver(entry.User)))
                return "CANCELATION";
            if (entry.ActualStatus != "APPROVAL" && entry.ActualStatus != "CANCELAPPLICATION")
                return "CANCELATION";
            return ApprovalSettingFor(GetUser(entry.User.ID, false, false, true, false) ?? entry.User, entry.Type).NeedsApproval ? "CANCELAPPLICATION" : "CANCELATION";
        }

        /// <summary>
        /// Tells those concerned of a step: the deputy or the leaders of an application (and, with
        /// SEND_ENTRY_CONFIRMATION, the applicant), the leaders of a partial approval or a request
        /// to cancel, the user of a decision that someone else took, and those whom a rule of the
        /// user's unit names for the type and status.
        /// </summary>
        private void SendEntryMessages(CalendarEntry entry, AbsenceUser user, string status, string mailChange, bool exceeds)
        {
            List<AbsenceUser> recipients = new List<AbsenceUser>();
            bool decide = true;
            switch (status)
            {
                case "APPLICATION":
                    if (GetGlobalParameter("DEPUTY_MUST_APPROVE") == "1" && entry.Deputy != null && entry.Deputy.ID > 0)
                        recipients.Add(GetUserLight(entry.Deputy.ID));
                    else
                        recipients.AddRange(Approvers(user, entry));
                    if (GetGlobalParameter("SEND_ENTRY_CONFIRMATION") == "1" && user.ID != LoggedUser.ID)
                        SendEntryMessage(entry, user, status, false, exceeds, mailChange);
                    break;
                case "DEPUTYAPPROVAL":
                case "PARTIALAPPROVAL":
                case "CANCELAPPLICATION":
                    recipients.AddRange(Approvers(user, entry));
                    break;
                default:
                    decide = false;
                    if (user.ID != LoggedUser.ID)
                        recipients.Add(user);
                    break;
            }
            recipients.AddRange(ReadUsers(UserSelect + "WHERE u.userID IN (SELECT userID FROM UserExtendedNotification WHERE organisationalUnitID = @p0 " +
                                          "AND calendarEntryTypeID = @p1 AND calendarEntryChangeTypeID = @p2 AND sendMail = 1)", user.OrgUnit.ID, entry.Type.ID, status));
            foreach (AbsenceUser to in recipients.Where(u => u != null && u.ID > 0 && u.ID != LoggedUser.ID).GroupBy(u => u.ID).Select(g => g.First()))
                SendEntryMessage(entry, to, status, decide, exceeds, mailChange);
        }

        /// <summary>
        /// Those who decide on the user's entries: all his leaders with NOTIFY_ALL_ALS, else the
        /// first of them who is available.
        /// </summary>
        private IEnumerable<AbsenceUser> Approvers(AbsenceUser user, CalendarEntry entry)
        {
            if (GetGlobalParameter("NOTIFY_ALL_ALS") == "1")
                return GetResponsibleUsersForUser(user);
            AbsenceUser leader = GetFirstAvailableLeaderForUserEntryMail(user, entry, GetGlobalParameter("DEPUTY_MUST_APPROVE") == "1");
            return leader == null ? Enumerable.Empty<AbsenceUser>() : new[] { leader };
        }

        private void SendEntryMessage(CalendarEntry entry, AbsenceUser to, string status, bool decide, bool exceeds, string mailChange)
        {
            string subject = string.Format(L("{0} of {1}: {2}", "{0} von {1}: {2}"), entry.Type.AbsName, entry.User.UserFullName, StatusName(status));
            string body = string.Format(L("{0} of {1} from {2} to {3}: {4} by {5}.", "{0} von {1} vom {2} bis {3}: {4} durch {5}."), entry.Type.AbsName,
                                        entry.User.UserFullName, entry.FormattedStart, entry.FormattedEnd, StatusName(status), LoggedUser.UserFullName);
            if (status == "DISAPPROVAL" && (mailChange == "DEPUTYAPPROVAL" || mailChange == "DEPUTYDISAPPROVAL"))
                body += Environment.NewLine + L("The deputy declined to stand in.", "Der Stellvertreter hat die Vertretung abgelehnt.");
            if (exceeds)
                body += Environment.NewLine + L("The entry goes beyond the remaining leave or overtime.", "Der Eintrag überschreitet den Resturlaub oder die Überstunden.");
            if (!string.IsNullOrEmpty(entry.Comment))
                body += Environment.NewLine + entry.Comment;
            SetUserMailMessage(new UserMessage
            {
                FromUser = LoggedUser,
                ToUser = to,
                Subject = subject,
                Body = body,
                MsgDate = DateTime.Now,
                CalEntry = entry,
                ShowActionLinks = decide
            });
            InsertActionInfo(new ActionMessageEX
            {
                ActionType = AType.MAILING,
                AssociatedUser = to,
                ShortText = string.Format(L("Message to {0}", "Nachricht an {0}"), to.UserFullName),
                LongText = subject
            });
        }

        /// <summary>
        /// The name of a status in the program's language.
        /// </summary>
        private string StatusName(string status)
        {
            object name = Scalar("SELECT " + (German ? "calendarEntryChangeType_DE" : "calendarEntryChangeType") +
                                 " FROM CalendarEntryChangeType WHERE calendarEntryChangeTypeID = @p0", status);
            return name == null ? status : name.ToString();
        }

        private string L(string english, string german)
        {
            return German ? german : english;
        }
    }
}
