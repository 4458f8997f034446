using System;

namespace EvroLor.CommonDatabase.Core
{
    /// <summary>
    /// Constants for SQL query Snippets / Fragments
    /// </summary>
    static class SQLSnippets
    {
        /// <summary>
        /// The type_ and project_ aliases keep apart the same-named columns of TimeTableType and
        /// TimeTableProject, such as isAbsence. Readers must use the aliased names. This only works
        /// together with FROM_TimeTableWithTypeAndProject, which defines ttt and ttp.
        /// </summary>
        public const String COLUMNS_TimeTableWithTypeAndProject = @" 
[TimeTable].timestampID, [TimeTable].userID, [TimeTable].timeTableTypeID, [TimeTable].timeStamp, [TimeTable].isStart, [TimeTable].isValid, [TimeTable].isDeleted, [TimeTable].isPending, [TimeTable].comment, [TimeTable].[kundeId], [TimeTable].[autoWorktime],
ttt.[timeTableTypeID] AS type_timeTableTypeID, ttt.[isAbsence] AS type_isAbsence, ttt.[isOutOfOffice] AS type_isOutOfOffice, ttt.[isEnabled] AS type_isEnabled, ttt.[isVisible] AS type_isVisible, ttt.[isCustom] AS type_isCustom, ttt.[timeTableType] AS type_timeTableType, ttt.[timeTableType_DE] AS type_timeTableType_DE, ttt.[syncExchange] AS type_syncExchange, ttt.[sendMail] AS type_sendMail, ttt.[foreColor] AS type_foreColor, ttt.[backColor] AS type_backColor,
ttp.[timeTableProjectID] AS project_timeTableProjectID, ttp.[isAbsence] AS project_isAbsence, ttp.[isOutOfOffice] AS project_isOutOfOffice, ttp.[isEnabled] AS project_isEnabled, ttp.[isVisible] AS project_isVisible, ttp.[isCustom] AS project_isCustom, ttp.[timeTableProject] AS project_timeTableProject, ttp.[timeTableProject_DE] AS project_timeTableProject_DE, ttp.[syncExchange] AS project_syncExchange, ttp.[sendMail] AS project_sendMail, ttp.[foreColor] AS project_foreColor, ttp.[backColor] AS project_backColor
";

        /// <summary>
        /// Inner joins drop any entry whose type or project row is missing. The leading space
        /// allows direct concatenation after the column list.
        /// </summary>
        public const String FROM_TimeTableWithTypeAndProject = @" FROM [TimeTable] 
INNER JOIN [TimeTableType] AS ttt ON [TimeTable].[timeTableTypeID] = ttt.[timeTableTypeID] 
INNER JOIN [TimeTableProject] AS ttp ON [TimeTable].[projectID] = ttp.[timeTableProjectID]
";

        /// <summary>
        /// Fügt eine Where-Bedingung hinzu, so dass alle gelöschten Einträge ausgeschlossen werden (isDeleted = 0)
        /// </summary>
        public const String COND_EntryNotDeleted = " ([TimeTable].[isDeleted] = 0) AND ";


        /// <summary>
        /// fügt eine Where-Bedingung hinzu, die alle Einträge ausgibt die zwischen einem Arbeitsende den angegebenen @startTime und @endTime liegen
        /// Anders als bei einer einfacheren From-To-Bestimmung, werden die ZeitBuchungsTypID 0 ("Arbeitszeit") jeden Tages noch um den bis zum natürlichen regulären Wechsel von einem Tag zum Anderen um den Folgeeintrag ergänzt.
        /// Beispiel
        /// Heute: 00:00 - 04:00 Arbeiten 4 Std
        /// Heute: 04:00 - 00:15 Pause 20 min
        /// Heute: 00:15 - 08:59 Arbeiten 8:44 Std
        /// Heute: 08:59 - 10:00 Pause 0:41 min
        /// Heute: 10:00 - 19:00 Arbeiten 9 Std
        /// Heute: 19:00 - ...
        /// Morgen: 00:00 - 4:00 Arbeiten, weil 4:00 Pause heute zur Arbeit gehört 4 Std
        /// Morgen: 04:00 - 8:30 Pause 4:30 min
        /// </summary>
        public const String COND_FromToWithDayLogic = @"
([TimeTable].[timeStamp] BETWEEN ((
    SELECT TOP (1) [fse].[timeStamp]
    FROM [TimeTable] AS [fse]
    WHERE ([fse].[timeStamp] >= @startTime) AND ([fse].[isStart] = 1) AND ([fse].[timeTableTypeID] = 0) AND ([fse].[isDeleted] = 0)
    ORDER BY [fse].[timeStamp]
    )) AND ((
    SELECT TOP (1) [lee].[timeStamp]
    FROM [TimeTable] AS [lee]
    WHERE (((
        SELECT TOP (1) [cse].[timeStamp]
        FROM [TimeTable] AS [cse]
        WHERE ([cse].[timeStamp] <= [lee].[timeStamp]) AND ([cse].[isStart] = 1) AND ([cse].[timeTableTypeID] = 0) AND ([cse].[isDeleted] = 0)
        ORDER BY [cse].[timeStamp] DESC
        )) <= @endTime) AND ([lee].[isStart] = 0) AND ([lee].[timeTableTypeID] = 0) AND ([lee].[isDeleted] = 0)
    ORDER BY [lee].[timeStamp] DESC
    ))) AND ";



        /// <summary>
        /// The inner join keeps only users whose runningProject has a row. The left join keeps
        /// users without a paused type, and their type_ columns are then null. The aliases match
        /// COLUMNS_TimeTableWithTypeAndProject.
        /// </summary>
        public const String SELECTFROM_StatusWithJoins = @"SELECT  [TimeTableUserState].[userID], [TimeTableUserState].[isPaused],
[TimeTableUserState].[currentKundeID],
ttt.[timeTableTypeID] AS type_timeTableTypeID, ttt.[isAbsence] AS type_isAbsence, ttt.[isOutOfOffice] AS type_isOutOfOffice, ttt.[isEnabled] AS type_isEnabled, ttt.[isVisible] AS type_isVisible, ttt.[isCustom] AS type_isCustom, ttt.[timeTableType] AS type_timeTableType, ttt.[timeTableType_DE] AS type_timeTableType_DE, ttt.[syncExchange] AS type_syncExchange, ttt.[sendMail] AS type_sendMail, ttt.[foreColor] AS type_foreColor, ttt.[backColor] AS type_backColor,
ttp.[timeTableProjectID] AS project_timeTableProjectID, ttp.[isAbsence] AS project_isAbsence, ttp.[isOutOfOffice] AS project_isOutOfOffice, ttp.[isEnabled] AS project_isEnabled, ttp.[isVisible] AS project_isVisible, ttp.[isCustom] AS project_isCustom, ttp.[timeTableProject] AS project_timeTableProject, ttp.[timeTableProject_DE] AS project_timeTableProject_DE, ttp.[syncExchange] AS project_syncExchange, ttp.[sendMail] AS project_sendMail, ttp.[foreColor] AS project_foreColor, ttp.[backColor] AS project_backColor
FROM [TimeTableUserState]
	INNER JOIN [TimeTableProject] AS ttp ON [TimeTableUserState].runningProject = ttp.timeTableProjectID
	LEFT OUTER JOIN [TimeTableType] AS ttt ON [TimeTableUserState].pausedType = ttt.timeTableTypeID";

    }
}
