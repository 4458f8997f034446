using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using Evrolor.Common;
using Evrolor.CommonDatabase;
using Evrolor.Zeiterfassung.Data;
using EvroLor.Utils;
using System.Data.SqlClient;
using EvroLor.UserManagement;
using EvroLor.Common;
using Evrolor.Zeiterfassung.Data.Exceptions;
using System.Data;
using EvroLor.AbsenceManagement;
using log4net;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using SystemException = Evrolor.Zeiterfassung.Data.Exceptions.SystemException;
using User = EvroLor.UserManagement.User;

namespace EvroLor.CommonDatabase
{
	/// <summary>
	/// Liefert alle Datenbankfunktionen um auf einzelne Kalendereinträge zuzugreifen.
	/// </summary>
	public class CalendarEntryDB : BaseDB
	{
		/// <summary>
		/// Used here only to log entries whose last change is missing.
		/// </summary>
		private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

		//SQL-Anweisung um Kalendereinträge zu zählen
		public const string SQL_COUNT_SELECT_CALENDAR_ENTRIES = "SELECT COUNT(*) FROM " +
			"CalendarEntry, CalendarEntryType " +
			"WHERE " +
				"CalendarEntry.calendarEntryTypeID = CalendarEntryType.calendarEntryTypeID " +
				"AND CalendarEntry.userID = @USER_ID " +
				"AND CalendarEntry.visible = 1 " +
				"AND ((CalendarEntry.entryStart >= @ENTRY_START AND CalendarEntry.entryStart < @ENTRY_END) OR (CalendarEntry.entryEnd < @ENTRY_END AND CalendarEntry.entryEnd >= @ENTRY_START) OR (CalendarEntry.entryStart < @ENTRY_START AND CalendarEntry.entryEnd >= @ENTRY_END))";

		//SQL-Anweisung um Kalendereinträge abzurufen, hier aber Light Version mit ausgeglangenen Sachen
		public const string SQL_SELECT_CALENDARENTRY_LIGHT = "SELECT " +
			"calendarEntryID, " +
			"entryStart, " +
			"entryEnd, " +
			"CalendarEntryType.calendarEntryTypeID AS typeID, " +
			"calendarEntryType, " +
			"calendarEntryType_DE, " +
			"shortName, " +
			"foreColor, " +
			"backColor, " +
			"deputyID, " +
			"serialCalendarEntryID, " +
			"comment, " +
			"calendarEntryDayTimeID, " +
			"StartNachmittag, " +
			"EndVormittag, " +
			"calendarEntryClassID " +
			"FROM CalendarEntry, CalendarEntryType " +
			"WHERE " +
				"CalendarEntry.calendarEntryTypeID = CalendarEntryType.calendarEntryTypeID " +
				"AND userID = @USER_ID " +
				"AND CalendarEntry.visible = @VISIBLE " +
				"AND ((entryStart >= @ENTRY_START AND entryStart < @ENTRY_END) OR (entryEnd < @ENTRY_END AND entryEnd >= @ENTRY_START) OR (entryStart < @ENTRY_START AND entryEnd >= @ENTRY_END))";

		//SQL-Anweisung um den letzen Eintrag mit seiner letzte Änderung zu ermitteln
		public const string SQL_SELECT_LAST_ENTRY_CHANGE = "SELECT TOP 1 " +
															"changerUserID, " +
															"changeDateTime, " +
															"CalendarEntryChange.calendarEntryChangeTypeID AS calendarEntryChangeTypeID, " +
															"changeGuid " +
															"FROM CalendarEntryChange, CalendarEntryChangeType " +
															"WHERE CalendarEntryChange.calendarEntryChangeTypeID = CalendarEntryChangeType.calendarEntryChangeTypeID " +
															"AND displayPriority IS NOT NULL " +
															" AND calendarEntryID = @ENTRY_ID " +
														" ORDER BY changeDateTime DESC";

		/// <summary>
		/// Liefert alle Kalendereinträge für Mitarbeiter, die in der Liste angegeben sind, für einen
		/// bestimmten Zeitraum.
		/// </summary>
		/// <param name="users">Liste der Mitarbeiter für die Einträge abgerufen werden sollen.</param>
		/// <param name="startDate">Anfang des Zeitraums für den Einträge geliefert werden sollen.</param>
		/// <param name="endDate">Ende des Zeitraums für den Einträge geliefert werden sollen.</param>
		/// <returns>Liste der angeforderten Kalendereinträge.</returns>
		public static CalendarEntryList GetCalendarEntriesOfUsers(IEnumerable<AbsenceUser> users,
																DateTime startDate,
																DateTime endDate,
																bool overrideAuthenticated = false,
																bool adjustDates = true,
																bool loadInvisibles = true,
				                                                bool preFillCache = false)
		{
			return SingletoneUM.Instance.am.GetCalendarEntriesOfUsers(users, startDate, endDate, overrideAuthenticated, adjustDates, loadInvisibles, preFillCache);
		}

		/// <summary>
		/// Liefert alle Kalendereinträge für Mitarbeiter eines bestimmten Zeitraums
		/// </summary>
		/// <param name="userID">Mitarbeiter</param>
		/// <param name="startDate">Start</param>
		/// <param name="endDate">Ende</param>
		/// <returns>Liste der Kalendereinträge</returns>
		public static CalendarEntryList GetCalendarEntriesOfUser(ulong userID,
																DateTime startDate,
																DateTime endDate,
																 bool adjustDates = true, bool loadInvisibles = true)
		{
			return SingletoneUM.Instance.am.GetCalendarEntriesOfUser(userID, startDate, endDate, adjustDates, loadInvisibles);
		}

		/// <summary>
		/// Liefert alle Überstundeneinträge für einen Zeitraum eines Benutzers
		/// </summary>
		/// <param name="user">Benutzer</param>
		/// <param name="startDate">Start des Zeitraums für den Einträge geliefert werden sollen</param>
		/// <param name="endDate">Endedes Zeitraums für den Einträge geliefert werden sollen</param>
		/// <param name="getdep">Boolischen Wert ob der Stellvertreter für jeden Entry zur Verfügung stehen soll (defaultmäßig ist dieser auf <c>true</c> gesetzt</param>
		/// <param name="getchanger">Boolischen Wert ob der Rechteinhaber (Person der den Entry eingetragen hat für jeden Eintrag eine ChangerEntry (aktueller Änderungsstatus eines Eintrages) zur Verfügung stehen soll (defaultmäßig ist dieser auf <c>true</c> gesetzt</param> 
		/// <param name="adjustDates">Datenanpassungen vornehmen (falls beispielsweise das Enddatum zu groß ist (höher als der gegebenenfals im Eintrag angeführte Stichtag).</param>
		/// <returns>Liste der Überstundeneinträge</returns>
		public static CalendarEntryList GetOvertimeEntriesOfUser(AbsenceUser user,
																DateTime startDate,
																DateTime endDate,
																bool getdep = true,
																bool getchanger = true,
																bool adjustDates = true)
		{
			return SingletoneUM.Instance.am.GetOvertimeEntriesOfUser(user, startDate, endDate, getdep, getchanger, adjustDates);
		}

		/// <summary>
		/// Liefert die Arten von Kalendereinträgen
		/// </summary>
		/// <returns>Liste der Kalendereintragsarten</returns>
		public static CalendarEntryTypeList GetCalendarEntryTypes()
		{
			// A null result from the manager is reported as UnknownUserException with the
			// login-failure key, so callers never receive null.
			CalendarEntryTypeList types = SingletoneUM.Instance.am.GetCalendarEntryTypes();
			if (types != null)
				return types;
			else
				throw new UnknownUserException("MsgLoginFailUser");
		}

		/// <summary>
		/// Get approval and deputy settings for all calendarEntryTypes for a user.
		/// Differences to default are determined, default and settings are mixed and returned.
		/// </summary>
		/// <param name="user">The user for which the settings are to be found.</param>
		/// <returns>A list containing all CalendarEntryType (that are applicable for the user) containing deputy and approval settings for each type.</returns>
		public static CalendarEntryTypeApprovalSettingList GetCalendarEntryApprovalSettingsOfUser(User user)
		{
			// A null result is turned into UnknownUserException, the same way as for the entry
			// types.
			CalendarEntryTypeApprovalSettingList settings = SingletoneUM.Instance.am.GetCalendarEntryApprovalSettingsOfUser(user);
			if (settings != null)
				return settings;
			else
				throw new UnknownUserException("MsgLoginFailUser");
		}

		public static CalendarEntryType GetCalendarEntryTypeByID(int typeID)
		{
			return SingletoneUM.Instance.am.GetCalendarEntryTypeByID(typeID);
		}

		public static int SetCalendarEntryType(CalendarEntryType caltype)
		{
			return SingletoneUM.Instance.am.SetCalendarEntryType(caltype);
		}

		public static bool DeleteCalendarEntryType(CalendarEntryType calType)
		{
			return SingletoneUM.Instance.am.DeleteCalendarEntryType(calType);
		}

		public static void RecalculateCalendarEntry(CalendarEntry calEntry)
		{
			SingletoneUM.Instance.am.RecalculateCalendarEntry(calEntry);
		}

		public static bool DeleteCalendarEntryApprovalSettingOfUser(AbsenceUser user, CalendarEntryType calType)
		{
			return SingletoneUM.Instance.am.DeleteCalendarEntryApprovalSettingOfUser((User)user, calType);
		}

		public static bool SetCalendarEntryApprovalSettingOfUser(AbsenceUser user, CalendarEntryType calType, bool multipleApproval, bool deputyNeeded, bool approvalNeeded)
		{
			return SingletoneUM.Instance.am.SetCalendarEntryApprovalSettingOfUser((User)user, calType, multipleApproval, deputyNeeded, approvalNeeded);
		}


		/// <summary>
		/// Die Anzahl der Einträge eines Zeitraums für einen Mitarbeiter
		/// </summary>
		/// <param name="startDate">Start des Zeitraums</param>
		/// <param name="endDate">Ender Zeitraums</param>
		/// <param name="userId">Die Id des Benutzers</param>
		/// <param name="visible">Der Sichtbarkeitsstatus der Einträge.</param>
		/// <returns>Anzahl der Einträge.</returns>
		public static int CountCalendarEntriesOfUser(ulong userId, DateTime startDate, DateTime endDate, bool visible = true)
		{
			int Anzahl = 0;

			// A new connection is opened per call from the shared connection string; ADO.NET
			// pooling keeps repeated opens cheap.
			SqlCommand cmd = new SqlCommand();
			SqlConnection con = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
			try
			{
				cmd.Connection = con;
				// Counts visible entries joined to their type, using the same window rule as the
				// light query: start or end inside [startDate, endDate), or spanning the period.
				cmd.CommandText = SQL_COUNT_SELECT_CALENDAR_ENTRIES;

				cmd.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = userId;
				cmd.Parameters.Add("@VISIBLE", SqlDbType.Bit).Value = visible;

				// SqlDbType.DateTime accepts only dates from 1753 onward; an earlier value fails
				// on execution and surfaces as the SystemException below.
				cmd.Parameters.Add("@ENTRY_START", SqlDbType.DateTime).Value = startDate;
				cmd.Parameters.Add("@ENTRY_END", SqlDbType.DateTime).Value =endDate;

				con.Open();

				// COUNT(*) always returns one int row, so the unboxing cast holds and an empty
				// result gives 0.
				Anzahl = (int)cmd.ExecuteScalar();
			}
			catch (Exception ex)
			{
				// Every failure, including connection errors, is rethrown as the project's
				// SystemException with a resource key, and the original exception is kept as the
				// inner exception.
				throw new SystemException("FehlerDbCountCalendarEntriesOfUser", ex);
			}
			finally
			{
				// Runs on success and failure alike; Close on a connection that never opened is
				// allowed.
				con.Close();
			}

			return Anzahl;
		}

		/// <summary>
		/// Ruft alle Kalendereinträge für einen Mitarbeiter zwischen Start und Ende ab
		/// </summary>
		/// <param name="userId">Die Id des Benutzers</param>
		/// <param name="startDate">Start des Zeitraums</param>
		/// <param name="endDate">Ende des Zeitraums</param>
		/// <returns>Liste der Kalendereinträge</returns>
		public static List<CalendarEntryLight> GetCalendarEntrieLight(ulong userId, DateTime startDate, DateTime endDate, bool visible = true)
		{
			// The result is empty, never null, when no rows match.
			List<CalendarEntryLight> calEntries = new List<CalendarEntryLight>();

			SqlCommand cmd = new SqlCommand();
			SqlConnection con = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
			try
			{
				cmd.Connection = con;
				// Matches entries of the user whose start lies in [startDate, endDate), whose
				// end lies in [startDate, endDate), or that span the whole period, filtered by
				// @VISIBLE. With visible = false only hidden entries come back. For 1–8 March, an
				// entry 28 Feb–3 Mar matches through its end.
				cmd.CommandText = SQL_SELECT_CALENDARENTRY_LIGHT;

				cmd.Parameters.Add("@USER_ID", SqlDbType.BigInt).Value = userId;
				cmd.Parameters.Add("@VISIBLE", SqlDbType.Bit).Value = visible;

				cmd.Parameters.Add("@ENTRY_START", SqlDbType.DateTime).Value = startDate;
				cmd.Parameters.Add("@ENTRY_END", SqlDbType.DateTime).Value = endDate;

				con.Open();

				SqlDataReader reader = cmd.ExecuteReader();

				if (reader.HasRows)
				{
					while (reader.Read())
					{
						CalendarEntryLight calEntry = new CalendarEntryLight();

						// bigint arrives boxed as Int64, so it must be unboxed to Int64 before the
						// ulong conversion; unboxing straight to ulong would throw
						// InvalidCastException.
						calEntry.Id = (ulong)(Int64)reader["calendarEntryID"];

						// Each lookup runs on its own connection because this one is busy with the
						// open reader. An entry without a qualifying change keeps no status and is
						// logged rather than failing the read.
						if (CalendarEntryDB.GetLastEntryChange(calEntry.Id) != null)
							calEntry.ActualStatus = new CalendarEntryActualStatus(CalendarEntryDB.GetLastEntryChange(calEntry.Id).ChangeID);
						else
							Log.Error("CalendarEntryChange des Eintrags " + calEntry.Id + " ist NULL ... ");

						//Informationen des Entry Types
						CalendarEntryTypeLight calEntryType = new CalendarEntryTypeLight();
						// The alias is needed because both joined tables carry
						// calendarEntryTypeID.
						calEntryType.Id = (int)reader["typeID"];
						calEntryType.ClassLabel = new CalendarEntryClass("-", (string)reader["calendarEntryClassID"]);
						// The German label is preferred, and the generic type name is used when
						// that column is NULL.
						if (reader["calendarEntryType_DE"] != DBNull.Value)
							calEntryType.AbsName = (string)reader["calendarEntryType_DE"];
						else
							calEntryType.AbsName = (string)reader["calendarEntryType"];
						// Without a short name the first two characters of the label are used, so
						// "Urlaub" gives "Ur".
						if (reader["shortName"] != DBNull.Value)
							calEntryType.ShortName = (string)reader["shortName"];
						else
							calEntryType.ShortName = calEntryType.AbsName.Substring(0, 2);

						// Colours are stored as 32-bit ARGB ints and copied channel by channel
						// into WPF colours. For example, -16711936 (0xFF00FF00) gives A 255, R 0,
						// G 255, B 0.
						Color foreColorTemp = Color.FromArgb((int)reader["foreColor"]);
						calEntryType.ForeColor = System.Windows.Media.Color.FromArgb(foreColorTemp.A, foreColorTemp.R, foreColorTemp.G, foreColorTemp.B);

						Color backColorTemp = Color.FromArgb((int)reader["backColor"]);
						calEntryType.BackColor = System.Windows.Media.Color.FromArgb(backColorTemp.A, backColorTemp.R, backColorTemp.G, backColorTemp.B);

						calEntry.LightType = calEntryType;

						//Benutzer Id
						calEntry.UserId = userId;

						//Anfang
						calEntry.EntryStart = (DateTime)reader["entryStart"];

						//Ende
						calEntry.EntryEnd = (DateTime)reader["entryEnd"];

						//Bezug
						calEntry.SerialID = (ulong)(Int64)reader["serialCalendarEntryID"];

						//Kommentar
						if (reader["comment"] != DBNull.Value)
							calEntry.Comment = (string)reader["comment"];
						else
							calEntry.Comment = null;

						//Vertreter
						if (reader["deputyID"] != DBNull.Value)
							calEntry.DeputyId = (ulong)(Int64)reader["deputyID"];
						else
							calEntry.DeputyId = null;

						// Only entries for which IsForView() holds are kept. Day-time and half-day
						// flags are read for those alone, and other rows are dropped.
						if (calEntry.IsForView())
						{
							// A NULL day time is treated as "ALL_DAY".
							if (reader["calendarEntryDayTimeID"] != DBNull.Value)
								calEntry.EntryDayTime = new CalendarEntryDayTime((string)reader["calendarEntryDayTimeID"], "");
							else
								calEntry.EntryDayTime = new CalendarEntryDayTime("ALL_DAY", "");

							// The columns are ints; only the value 1 sets a flag, and a flag is
							// never reset to false here.
							if ((int)reader["StartNachmittag"] == 1)
								calEntry.StartNachmittag = true;
							if ((int)reader["EndVormittag"] == 1)
								calEntry.EndVormittag = true;

							calEntries.Add(calEntry);
						}
					}
				}
			}
			catch (Exception ex)
			{
				// Failures from any row, including a nested last-change lookup, end up here under
				// one key.
				throw new SystemException("FehlerDb-ErmittlePartTimes", ex);
			}
			finally
			{
				con.Close();
			}

			return calEntries;
		}


		/// <summary>
		/// Diese Funktion ruft alle Einträge für den aktuellen View ab, nach Mitarbeitern sortiert.
		/// Es wird überprüft, ob Mitarbeiter und Zeitbereich gültig sind und ob es Kalendereinträge über die gesamte Zeit gibt.
		/// Wenn nötig werden Velor's oder Arbeitsschutztage falls bestimmte Konstanten gesetzt sind, eingefügt.
		/// Abschließend werden je nach View die tagesenden Informationen berechnet.
		/// Übergabeparameter sind:
		/// users = Liste der User.
		/// startDate = Anfangszeitpunkt der Anzeige.
		/// endDate = Endzeitpunkt der Anzeige.
		/// </summary>
		public static CalendarEntryList GetEntriesForCurrentView(IEnumerable<AbsenceUser> users, DateTime startDate, DateTime endDate)
		{
			return SingletoneUM.Instance.am.GetEntriesForCurrentView(users, startDate, endDate);
		}

		/// <summary>
		/// Gets the last change of calendar entry
		/// </summary>
		/// <param name="calendarEntryID">Calendar entry id</param>
		/// <returns>Change of calendar entry</returns>
		public static CalendarEntryChange GetLastEntryChange(ulong calendarEntryID)
		{
			// Stays null when no qualifying change exists, and callers have to handle that case.
			CalendarEntryChange calEntryChange = null;

			SqlCommand cmd = new SqlCommand();
			SqlConnection con = new SqlConnection(SingletoneDBConnection.Instance.connectionString);
			try
			{
				cmd.Connection = con;
				// TOP 1 with ORDER BY changeDateTime DESC selects the newest change, counting only
				// change types that have a displayPriority.
				cmd.CommandText = SQL_SELECT_LAST_ENTRY_CHANGE;

				cmd.Parameters.Add("@ENTRY_ID", SqlDbType.BigInt).Value = calendarEntryID;

				con.Open();

				SqlDataReader reader = cmd.ExecuteReader();

				if (reader.HasRows)
				{
					while (reader.Read())
					{
						// Only the change type and time are taken; the second and fourth
						// constructor arguments are empty string and null.
						calEntryChange = new CalendarEntryChange((string)reader["calendarEntryChangeTypeID"], string.Empty,
																(DateTime)reader["changeDateTime"], null);

						break; // nur ein Satz zulässig
					}
				}
			}
			catch (Exception ex)
			{
				throw new SystemException("FehlerDb-GetLastEntryChange", ex);
			}
			finally
			{
				con.Close();
			}

			return calEntryChange;
		}

		/// <summary>
		/// Liefert einen Kalendereintrag zu seiner ID
		/// </summary>
		/// <param name="calEntryID">Id des anzufordernden Eintrags.</param>
		/// <returns>Der angeforderte Kalendereintrag</returns>
		public static CalendarEntry GetCalendarEntryByID(ulong calEntryID)
		{
			return SingletoneUM.Instance.am.GetCalendarEntryByID(calEntryID);
		}



		public static ulong AdjustCollidingEntry(CalendarEntry AdjustedEntry, CalendarEntry CollidingEntry)
		{
			return SingletoneUM.Instance.am.AdjustCollidingEntry(AdjustedEntry, CollidingEntry);

		}

		/// <summary>
		/// Fügt einen Kalendereintrag in die Datenbank ein.
		/// </summary>
		/// <param name="calEntry">Kalendereintrag, der eingefügt werden soll.</param>
		/// <param name="calEntryChange">Änderung des Kalendereintrags</param>
		/// <param name="exceeds">gibt an ob der Eintrag über das Stichtagsdatum hinausgeht.</param>
		/// <returns>ID des Kalendereintrags bzw. 0 falls ein Fehler aufgetreten ist.</returns>
		public static ulong SetCalendarEntry(CalendarEntry calEntry, string calEntryChange, ref string message, bool withMsgBox = true, bool exceeds = false, string mailChange = "", Dictionary<CustomField, string> userFieldValues = null,
			bool skipMails = false)
		{
			// The manager expects withMsgBox before the ref message, which is the reverse of this
			// signature's order.
			return SingletoneUM.Instance.am.SetCalendarEntry(calEntry, calEntryChange, withMsgBox, ref message, exceeds, mailChange, userFieldValues, skipMails);
		}

		/// <summary>
		/// Speichert Daten der Kalendereintragsreihe in der Datenbank.
		/// </summary>
		/// <param name="serial">Die Kalendereintragsreihe</param>
		/// <returns>Die Id der Kalendereintragsserie.</returns>
		public static ulong SetSerialCalendarEntry(CalendarEntrySerial serial)
		{
			return SingletoneUM.Instance.am.SetSerialCalendarEntry(serial);
		}

		/// <summary>
		/// Setzt eine Serien-Id in der Tabelle Kalendereintrag.
		/// </summary>
		/// <param name="calEntry">Der Kalendereintrag</param>
		/// <param name="serialID">Die Serien-Id</param>
		/// <returns>1, falls der Eintrag erfolgreich geändert wird, ansonsten 0.</returns>
		public static ulong SetCalendarEntrySerialID(CalendarEntry calEntry, ulong serialID)
		{
			return SingletoneUM.Instance.am.SetCalendarEntrySerialID(calEntry, serialID);
		}

		/// <summary>
		/// Die Action-Information wird in der Datenbank gespeichert.
		/// </summary>
		/// <param name="action">Die ActionMessageEX</param>
		public static void InsertActionInfo(ActionMessageEX action)
		{
			SingletoneUM.Instance.am.InsertActionInfo(action);
		}

		/// <summary>
		/// Liefert die Kalendereinträge der angegebenen Vertreter.
		/// </summary>
		/// <param name="deputies">Liste der Mitarbeiter</param>
		/// <param name="startDate">Anfang des Zeitraums für den Einträge geliefert werden sollen.</param>
		/// <param name="endDate">Ende des Zeitraums für den Einträge geliefert werden sollen.</param>
		/// <param name="adjustDates">Ob die Daten dem Zeitraum angepasst werden sollen.</param>
		/// <param name="doNotCache">Ob neue Kalendereinträge im Cache gespeichert werden sollen (Wenn <c>true</c> werden die Einträge nicht im Cache gespeichert).</param>
		/// <returns>Liste aller Kalendereinträge der Mitarbeiter.</returns>
		public static CalendarEntryList GetCalendarEntriesOfDeputies(IEnumerable<AbsenceUser> deputies, DateTime startDate, DateTime endDate, bool adjustDates = true, bool doNotCache = false, bool preFillCache = false)
		{
			return SingletoneUM.Instance.am.GetCalendarEntriesOfDeputies(deputies, startDate, endDate, adjustDates, doNotCache, preFillCache);
		}

		/// <summary>
		/// Test if skills needed for dates are available (amoung users, dates ...)
		/// </summary>
		/// <param name="dates">Dates to test</param>
		/// <param name="userExclusionsTimespans">Exclusion Timespans</param>
		/// <returns>Boolean value indicating if test is positive.</returns>
		public static bool TestSkillAttendanceOnDates(List<DateTime> dates, Dictionary<ulong, List<Tuple<DateTime, DateTime>>> userExclusionsTimespans)
		{
			List<Skill> attendSkills = new List<Skill>();
			return SingletoneUM.Instance.am.TestSkillAttendanceOnDates(dates, userExclusionsTimespans, ref attendSkills);
		}

		/// <summary>
		/// Checks if the calendar entry is valid.<para/>
		/// Also determines required actions which may resolve invalid entry conditions and informs user about those actions.<para/>
		/// Attention: This method should only be called by and from SetCalendarEntry.
		/// </summary>
		/// <param name="calEntry">Kalendereintrag</param>
		/// <param name="calEntryChange">Änderung des Kalendereintrags</param>
		/// <param name="withMsg">Ob Nachrichten angezeigt werden.</param>
		/// <returns>Flag, der angibt ob der Eintrag gültig ist.</returns>
		public static bool CheckCalendarEntryAction(CalendarEntry calEntry, string calEntryChange, ref string message, bool withMsg = true)
		{
			// As with SetCalendarEntry, withMsg is passed ahead of the ref message.
			return SingletoneUM.Instance.am.CheckCalendarEntryAction(calEntry, calEntryChange, withMsg, ref message);
		}

		/// <summary>
		/// Tests whether the users works on this day in its workweek according to its beginn of employment
		/// </summary>
		/// <param name="calendarEntryTemplate">Calendar entry to test</param>
		/// <param name="entryUser">User</param>
		/// <param name="seriesUsers">Users of the series</param>
		/// <returns><see cref="EntryCreationWarningLevel"/></returns>
		public static EntryCreationWarningLevel TestEntryCreateRights(CalendarEntry calendarEntryTemplate, AbsenceUser entryUser, IEnumerable<User> seriesUsers)
		{
			return SingletoneUM.Instance.am.TestEntryCreateRights(calendarEntryTemplate, entryUser, seriesUsers);
		}

		/// <summary>
		/// Test if in effect of a TZG leave of absence the entertained remaining hours exceed the given maximum. For users: The remaining hours
		/// aren't limited and the maximum is set onto 1. 
		/// </summary>
		/// <param name="calEntryTemplate">Calendar entry with dates with type (type has to be tzg)</param>
		/// <param name="usr">User for which the Calendar entry should be created</param>
		/// <returns>An EntryCreationWarningLevel based upon the remaining hours</returns>
		public static EntryCreationWarningLevel EntryExceeds(CalendarEntry calEntryTemplate, AbsenceUser usr)
		{
			return SingletoneUM.Instance.am.EntryExceeds(calEntryTemplate, usr);
		}

		/// <summary>
		/// Test if the user's selected vertreter already has an entry which collides in time with the new entry under test.
		/// </summary>
		/// <param name="calEntry">CalendarEntry with deputy to test for collisions</param>
		/// <param name="entryUser">User which wants to make an entry</param>
		/// <returns>Level of warning if test is negative.</returns>
		public static EntryCreationWarningLevel TestForDeputyCollisions(CalendarEntry calEntry, AbsenceUser entryUser, CalendarEntryList deputyEntryList)
		{
			return SingletoneUM.Instance.am.TestForDeputyCollisions(calEntry, entryUser, deputyEntryList);
		}

		/// <summary>
		/// Test if the user's selected vertreter already has an entry which collides in time with the new entry under test.
		/// </summary>
		/// <param name="calEntry">CalendarEntry with deputy to test for collisions</param>
		/// <param name="entryUser">User which wants to make an entry</param>
		/// <returns>Level of warning if test is negative.</returns>
		public static EntryCreationWarningLevel TestForDeputyCollisions(CalendarEntry calEntry, AbsenceUser entryUser)
		{
			return SingletoneUM.Instance.am.TestForDeputyCollisions(calEntry, entryUser);
		}

		/// <summary>
		/// Test if a calendar entry for a user would conflict, collide, with existing calendar entries.
		/// </summary>
		/// <param name="calEntry">Calendar entry which should be tested for collisions</param>
		/// <param name="entryUser">User which would have the entry</param>
		/// <returns>Collection indicating the return values of each individual test requested for label creation.</returns>
		public static CollisionTestResults TestForCollisions(CalendarEntry calEntry, AbsenceUser entryUser)
		{
			return SingletoneUM.Instance.am.TestForCollisions(calEntry, (User)entryUser);
		}

		/// <summary>
		/// Gets last action information.
		/// </summary>
		/// <returns>Action informations.</returns>
		public static List<ActionMessageEX> GetLastActionInfo()
		{
			return SingletoneUM.Instance.am.GetLastActionInfo();
		}

		public static WorkDayList GetUserWorkDays(User user)
		{
			return SingletoneUM.Instance.am.GetUserWorkDays(user);
		}

		public static UserMessageList GetUserMessagesByCalEntry(CalendarEntry calEntry)
		{
			return SingletoneUM.Instance.am.GetUserMessagesByCalEntry(calEntry);
		}


		public static string CheckIfCancelOrCancelApplication(CalendarEntry calEntry)
		{
			return SingletoneUM.Instance.am.CheckIfCancelOrCancelApplication(calEntry);
		}
	}
}
