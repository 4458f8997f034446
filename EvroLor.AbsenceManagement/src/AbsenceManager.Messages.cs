using System;
using System.Collections.Generic;
using System.Data;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// Messages between users (shown in the program and mailed through Outlook), the action
    /// messages the last operations left, and the extended notification rules of the units.
    /// </summary>
    public partial class AbsenceManager
    {
        private const string MessageSelect = "SELECT messageID, senderID, recipientID, createDate, subject, body, readDate, calendarEntryID FROM Message ";

        /// <summary>
        /// What the last operations reported; the workflow adds to it.
        /// </summary>
        internal readonly List<ActionMessageEX> actionMessages = new List<ActionMessageEX>();

        /// <summary>
        /// What was reported since the last call: each display shows the findings and steps once.
        /// </summary>
        public List<ActionMessageEX> GetLastActionInfo()
        {
            List<ActionMessageEX> last = new List<ActionMessageEX>(actionMessages);
            actionMessages.Clear();
            return last;
        }

        public void InsertActionInfo(ActionMessageEX action)
        {
            actionMessages.Add(action);
        }

        public void ClearActionMessageList()
        {
            actionMessages.Clear();
        }

        /// <summary>
        /// Stores a new message (ID 0) or changes one; returns its ID.
        /// </summary>
        public ulong SetUserMailMessage(UserMessage message)
        {
            object entry = message.CalEntry == null || message.CalEntry.ID == 0 ? null : (object)message.CalEntry.ID;
            object[] values = { message.ID, message.FromUser == null ? 0 : message.FromUser.ID, message.ToUser.ID, message.Subject, message.Body, entry };
            if (message.ID != 0 && Execute("UPDATE Message SET subject = @p3, body = @p4 WHERE messageID = @p0", values) > 0)
                return message.ID;
            return Convert.ToUInt64(Scalar("INSERT INTO Message (senderID, recipientID, subject, body, calendarEntryID) VALUES (@p1, @p2, @p3, @p4, @p5); " +
                                           "SELECT CAST(SCOPE_IDENTITY() AS bigint)", values));
        }

        /// <summary>
        /// Marks the message read; returns when it was read first.
        /// </summary>
        public DateTime SetUserMailMessageRead(ulong messageID)
        {
            Execute("UPDATE Message SET readDate = GETDATE() WHERE messageID = @p0 AND readDate IS NULL", messageID);
            return Date(Scalar("SELECT readDate FROM Message WHERE messageID = @p0", messageID), DateTime.MinValue);
        }

        /// <summary>
        /// The message went out as mail (sent) or has to go again.
        /// </summary>
        public void SetUserMailMessageSent(UserMessage message, bool sent)
        {
            Execute("UPDATE Message SET sentDate = " + (sent ? "GETDATE()" : "NULL") + " WHERE messageID = @p0", message.ID);
        }

        /// <summary>
        /// Removes the message from the recipient's inbox (box 1) or the sender's outbox (box 2).
        /// </summary>
        public void DeleteUserMailMessage(UserMessage message, int box)
        {
            Execute(box == 2 ? "UPDATE Message SET deletedBySender = 1 WHERE messageID = @p0" : "UPDATE Message SET deleted = 1 WHERE messageID = @p0", message.ID);
        }

        /// <summary>
        /// The user's messages that still have to be mailed, each with its entry as it stands (an
        /// empty one where it has none), whose status decides the links of the mail.
        /// </summary>
        public UserMessageList GetUnsentMessagesOfUser(ulong userID)
        {
            UserMessageList list = new UserMessageList();
            list.AddRange(ReadMessages(MessageSelect + "WHERE senderID = @p0 AND sentDate IS NULL ORDER BY messageID", userID));
            foreach (UserMessage message in list)
                message.CalEntry = message.CalEntry == null ? new CalendarEntry() : GetCalendarEntryByID(message.CalEntry.ID) ?? message.CalEntry;
            return list;
        }

        public UserMessageList GetUserInboxMessagesLight(AbsenceUser user, DateTime since)
        {
            UserMessageList list = new UserMessageList();
            list.AddRange(ReadMessages(MessageSelect + "WHERE recipientID = @p0 AND deleted = 0 AND createDate >= @p1 ORDER BY createDate DESC", user.ID, since));
            return list;
        }

        public UserMessageList GetUserOutboxMessagesLight(AbsenceUser user, DateTime since)
        {
            UserMessageList list = new UserMessageList();
            list.AddRange(ReadMessages(MessageSelect + "WHERE senderID = @p0 AND deletedBySender = 0 AND createDate >= @p1 ORDER BY createDate DESC", user.ID, since));
            return list;
        }

        /// <summary>
        /// Every message about the entry, oldest first.
        /// </summary>
        public UserMessageList GetUserMessagesByCalEntry(CalendarEntry entry)
        {
            UserMessageList list = new UserMessageList();
            list.AddRange(ReadMessages(MessageSelect + "WHERE calendarEntryID = @p0 ORDER BY messageID", entry.ID));
            return list;
        }

        /// <summary>
        /// Messages with their users' names; the entry carries its ID only.
        /// </summary>
        private List<UserMessage> ReadMessages(string sql, params object[] args)
        {
            List<UserMessage> messages = new List<UserMessage>();
            Dictionary<ulong, AbsenceUser> users = new Dictionary<ulong, AbsenceUser>();
            foreach (DataRow row in Query(sql, args).Rows)
            {
                UserMessage message = new UserMessage();
                message.ID = Convert.ToUInt64(row["messageID"]);
                message.FromUser = CachedUser(users, Convert.ToUInt64(row["senderID"]));
                message.ToUser = CachedUser(users, Convert.ToUInt64(row["recipientID"]));
                message.MsgDate = Convert.ToDateTime(row["createDate"]);
                message.Subject = Text(row["subject"]);
                message.Body = Text(row["body"]);
                message.MsgRead = Date(row["readDate"], DateTime.MinValue);
                if (row["calendarEntryID"] != DBNull.Value)
                {
                    message.CalEntry = new CalendarEntry();
                    message.CalEntry.ID = Convert.ToUInt64(row["calendarEntryID"]);
                    message.ShowActionLinks = true;
                }
                messages.Add(message);
            }
            return messages;
        }

        private AbsenceUser CachedUser(Dictionary<ulong, AbsenceUser> users, ulong id)
        {
            if (!users.ContainsKey(id))
                users[id] = GetUserLight(id);
            return users[id];
        }

        #region Extended notifications

        /// <summary>
        /// Who is told about the entries of which type and status in the unit.
        /// </summary>
        public ExtendedNotificationRuleList GetExtendedNotificationList(OrganisationalUnit unit)
        {
            ExtendedNotificationRuleList rules = new ExtendedNotificationRuleList();
            Dictionary<ulong, AbsenceUser> users = new Dictionary<ulong, AbsenceUser>();
            foreach (DataRow row in Query("SELECT n.userID, n.calendarEntryChangeTypeID, t.calendarEntryTypeID, t.calendarEntryType, t.calendarEntryType_DE, t.calendarEntryClassID " +
                                          "FROM UserExtendedNotification n JOIN CalendarEntryType t ON t.calendarEntryTypeID = n.calendarEntryTypeID " +
                                          "WHERE n.organisationalUnitID = @p0 AND n.sendMail = 1", unit.ID).Rows)
            {
                CalendarEntryType type = new CalendarEntryType();
                type.ID = Convert.ToInt32(row["calendarEntryTypeID"]);
                type.AbsName = Text(row[German && row["calendarEntryType_DE"] != DBNull.Value ? "calendarEntryType_DE" : "calendarEntryType"]);
                type.CalClass = Text(row["calendarEntryClassID"]);
                rules.Add(new ExtendedNotificationRule
                {
                    User = CachedUser(users, Convert.ToUInt64(row["userID"])),
                    OrgUnit = unit,
                    Type = type,
                    Status = Text(row["calendarEntryChangeTypeID"]),
                    SendMail = true
                });
            }
            return rules;
        }

        /// <summary>
        /// Stores a rule; sendMail false switches it off.
        /// </summary>
        public void SetExtendedNotification(User user, OrganisationalUnit unit, CalendarEntryType type, string status, bool sendMail)
        {
            object[] values = { user.ID, unit.ID, type.ID, status, sendMail };
            if (Execute("UPDATE UserExtendedNotification SET sendMail = @p4 WHERE userID = @p0 AND organisationalUnitID = @p1 AND calendarEntryTypeID = @p2 " +
                        "AND calendarEntryChangeTypeID = @p3", values) == 0)
                Execute("INSERT INTO UserExtendedNotification (userID, organisationalUnitID, calendarEntryTypeID, calendarEntryChangeTypeID, sendMail) " +
                        "VALUES (@p0, @p1, @p2, @p3, @p4)", values);
        }

        #endregion
    }
}
