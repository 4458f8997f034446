-- UrlaubsManager 4 database: tables, stored procedures and the rows a new database needs.
-- 007's wizard runs this file batch by batch (GO lines) inside the new database.
-- Sections: users and units, rights, settings, entry types and calendar entries, holidays and
-- date lists, leave and overtime, messages and skills, reports, time tracking, licence and
-- themes, start rows, AbsenceManager.
-- Conventions: userID bigint, organisationalUnitID int, calendarEntryTypeID int,
-- calendarEntryID bigint, dateListID int; texts in two languages as X (English) and X_DE;
-- procedures that return texts take @language ('en' or 'de'); passwords are stored as entered.

-- Users and organisational units ---------------------------------------------------------------

CREATE TABLE [User] (
    userID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    surname nvarchar(255) NOT NULL DEFAULT '',
    firstname nvarchar(255) NOT NULL DEFAULT '',
    middlename nvarchar(255) NULL,
    birthday datetime NULL,
    loginName nvarchar(255) NULL,
    loginPassword nvarchar(255) NULL,
    ntsid nvarchar(255) NULL,
    exchangeAddress nvarchar(255) NULL,
    visible tinyint NOT NULL DEFAULT 1,
    appVisible bit NOT NULL DEFAULT 1,
    entryDate datetime NOT NULL DEFAULT '19000101',
    retirementDate datetime NULL,
    deputyID bigint NULL,
    deputyRequired bit NOT NULL DEFAULT 0,
    excluded bit NOT NULL DEFAULT 0,
    StellvertreterGruppe bigint NULL,
    holidayDateListID int NULL,
    memo nvarchar(max) NULL,
    personalCalendarSync bit NOT NULL DEFAULT 0,
    deleted bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE OrganisationalUnit (
    organisationalUnitID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    organisationalUnitName nvarchar(255) NOT NULL DEFAULT '',
    parentID int NULL,
    foreColor int NOT NULL DEFAULT -16777216,
    backColor int NOT NULL DEFAULT -1,
    minOccupancy int NOT NULL DEFAULT 0,
    maxAbsence int NOT NULL DEFAULT 0,
    exchangeFolderID nvarchar(512) NULL,
    exchangeStoreID nvarchar(512) NULL,
    priority int NOT NULL DEFAULT 0
)
GO

-- unitUserLevelID: 0 standard, 1 assistant, 2 leader (006's User.OrgUnitLevel).
CREATE TABLE UnitUserLevel (
    unitUserLevelID tinyint NOT NULL PRIMARY KEY,
    unitUserLevel nvarchar(100) NOT NULL,
    unitUserLevel_DE nvarchar(100) NOT NULL
)
GO

-- A user's home unit has isAlias 0; further rows with isAlias 1 show the user in other units.
CREATE TABLE User_has_OrganisationalUnit (
    userID bigint NOT NULL,
    organisationalUnitID int NOT NULL,
    unitUserLevelID tinyint NOT NULL DEFAULT 0,
    unitUserTypeID nvarchar(50) NOT NULL DEFAULT 'USER',
    priority int NOT NULL DEFAULT 0,
    isAlias bit NOT NULL DEFAULT 0,
    PRIMARY KEY (userID, organisationalUnitID)
)
GO

CREATE TABLE WeekDay (
    weekDayID tinyint NOT NULL PRIMARY KEY,
    weekDay nvarchar(50) NOT NULL,
    weekDay_DE nvarchar(50) NOT NULL
)
GO

-- workTime in minutes; weekDayID 1 (Monday) to 7 (Sunday).
CREATE TABLE UserWorkDay (
    userID bigint NOT NULL,
    weekDayID tinyint NOT NULL,
    workTime int NOT NULL DEFAULT 0,
    validFrom datetime NOT NULL DEFAULT '19000101',
    PRIMARY KEY (userID, weekDayID, validFrom)
)
GO

CREATE TABLE OrganisationalUnitWorkDay (
    organisationalUnitID int NOT NULL,
    weekDayID tinyint NOT NULL,
    workTime int NOT NULL DEFAULT 0,
    PRIMARY KEY (organisationalUnitID, weekDayID)
)
GO

-- Attributes below 100 are predefined (locked); custom fields take IDs from 100 on.
CREATE TABLE UserAttribute (
    userAttributeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userAttributeName nvarchar(255) NOT NULL,
    userAttribute nvarchar(255) NOT NULL,
    userAttribute_DE nvarchar(255) NOT NULL,
    dataType nvarchar(50) NOT NULL DEFAULT 'string',
    locked bit NOT NULL DEFAULT 0,
    visible bit NOT NULL DEFAULT 1,
    sortOrder int NOT NULL DEFAULT 0
)
GO

CREATE TABLE UserAttributePredefinedValue (
    userAttributeID int NOT NULL,
    value nvarchar(255) NOT NULL,
    translatedValue nvarchar(255) NOT NULL,
    translatedValue_DE nvarchar(255) NOT NULL,
    PRIMARY KEY (userAttributeID, value)
)
GO

CREATE TABLE User_has_UserAttribute (
    userID bigint NOT NULL,
    userAttributeID int NOT NULL,
    value nvarchar(max) NULL,
    PRIMARY KEY (userID, userAttributeID)
)
GO

CREATE PROCEDURE SetUserAttribute
    @language nvarchar(10),
    @userID bigint,
    @userAttributeID int,
    @value nvarchar(max)
AS
BEGIN
    IF EXISTS (SELECT 1 FROM User_has_UserAttribute WHERE userID = @userID AND userAttributeID = @userAttributeID)
        UPDATE User_has_UserAttribute SET value = @value WHERE userID = @userID AND userAttributeID = @userAttributeID
    ELSE
        INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (@userID, @userAttributeID, @value)
END
GO

CREATE TABLE UserTreeViewSettings (
    treeID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    unitID int NOT NULL,
    treeViewEnum int NOT NULL,
    IsExpanded bit NOT NULL DEFAULT 0,
    IsChecked bit NOT NULL DEFAULT 0
)
GO

-- Rights -----------------------------------------------------------------------------------------

CREATE TABLE Authorisation (
    authorisationID nvarchar(100) NOT NULL PRIMARY KEY,
    authorisationName nvarchar(255) NOT NULL,
    authorisationName_DE nvarchar(255) NOT NULL,
    sortOrder int NOT NULL DEFAULT 0
)
GO

CREATE TABLE User_has_Authorisation (
    userID bigint NOT NULL,
    authorisationID nvarchar(100) NOT NULL,
    value int NOT NULL DEFAULT 1,
    PRIMARY KEY (userID, authorisationID)
)
GO

-- Rights that a unit gives to its members of one level.
CREATE TABLE OrganisationalUnit_has_Authorisation (
    organisationalUnitID int NOT NULL,
    unitUserLevelID tinyint NOT NULL,
    authorisationID nvarchar(100) NOT NULL,
    PRIMARY KEY (organisationalUnitID, unitUserLevelID, authorisationID)
)
GO

-- Settings ---------------------------------------------------------------------------------------

CREATE TABLE GlobalParameter (
    parameter nvarchar(100) NOT NULL PRIMARY KEY,
    value nvarchar(max) NULL
)
GO

-- Answers the value of one global parameter ('' when it is not set).
CREATE PROCEDURE GetGlobalParameter
    @parameter nvarchar(100)
AS
BEGIN
    SELECT ISNULL((SELECT value FROM GlobalParameter WHERE parameter = @parameter), '') AS value
END
GO

CREATE PROCEDURE SetGlobalParameter
    @parameter nvarchar(100),
    @value nvarchar(max)
AS
BEGIN
    IF EXISTS (SELECT 1 FROM GlobalParameter WHERE parameter = @parameter)
        UPDATE GlobalParameter SET value = @value WHERE parameter = @parameter
    ELSE
        INSERT INTO GlobalParameter (parameter, value) VALUES (@parameter, @value)
END
GO

CREATE TABLE UserSetting (
    userID bigint NOT NULL,
    setting nvarchar(255) NOT NULL,
    value nvarchar(max) NULL,
    PRIMARY KEY (userID, setting)
)
GO

-- Entry types and calendar entries ---------------------------------------------------------------

-- calendarEntryClassID: LEAVESUB_ABSENCE, LEAVEMOD_PRESENCE, SICKNESS, VACATION_LOCK,
-- FLEXI_CAPTION, OVERTIME_MADE, OVERTIME_TAKEN, USER_DEFINED, ZE_MOD_ABSENCE_DAYS, ZE_MOD_ABSENCE_TIME.
CREATE TABLE CalendarEntryClass (
    calendarEntryClassID nvarchar(20) NOT NULL PRIMARY KEY,
    calendarEntryClass nvarchar(100) NOT NULL,
    calendarEntryClass_DE nvarchar(100) NOT NULL
)
GO

-- OFF, WARNING, CRITICAL
CREATE TABLE CalendarEntryCollisionType (
    calendarEntryCollisionTypeID nvarchar(10) NOT NULL PRIMARY KEY,
    calendarEntryCollision nvarchar(20) NOT NULL,
    calendarEntryCollision_DE nvarchar(20) NOT NULL
)
GO

-- EVERY_DAY, WORK_DAY, FREE_DAY: the days an entry counts on.
CREATE TABLE CalendarEntryDayType (
    calendarEntryDayTypeID nvarchar(10) NOT NULL PRIMARY KEY,
    calendarEntryDayType nvarchar(50) NOT NULL,
    calendarEntryDayType_DE nvarchar(50) NOT NULL
)
GO

-- ALL_DAY, MORNING, AFTERNOON
CREATE TABLE CalendarEntryDayTime (
    calendarEntryDayTimeID nvarchar(10) NOT NULL PRIMARY KEY,
    calendarEntryDayTime nvarchar(50) NOT NULL,
    calendarEntryDayTime_DE nvarchar(50) NOT NULL
)
GO

CREATE TABLE CalendarEntryType (
    calendarEntryTypeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    calendarEntryType nvarchar(100) NOT NULL,
    calendarEntryType_DE nvarchar(100) NULL,
    shortName nvarchar(20) NULL,
    calendarEntryClassID nvarchar(20) NOT NULL DEFAULT 'USER_DEFINED',
    calendarEntryCollisionTypeID nvarchar(10) NOT NULL DEFAULT 'WARNING',
    calendarEntryDayTypeID nvarchar(10) NOT NULL DEFAULT 'WORK_DAY',
    foreColor int NOT NULL DEFAULT -16777216,
    backColor int NOT NULL DEFAULT -1,
    dayValue float NOT NULL DEFAULT 1,
    hourValue float NOT NULL DEFAULT 0,
    isAbsence bit NOT NULL DEFAULT 1,
    isCustom bit NOT NULL DEFAULT 1,
    visible bit NOT NULL DEFAULT 1,
    visibleInApp bit NOT NULL DEFAULT 1,
    enabled bit NOT NULL DEFAULT 1,
    planMode bit NOT NULL DEFAULT 0,
    multipleApproval bit NOT NULL DEFAULT 0,
    approvalRequired bit NOT NULL DEFAULT 1,
    fullAssistantRights bit NOT NULL DEFAULT 0,
    doExchangeEntry bit NOT NULL DEFAULT 0,
    outOfOfficeEmail bit NOT NULL DEFAULT 0,
    sendMail bit NOT NULL DEFAULT 0,
    ignoreVisibleALTA bit NOT NULL DEFAULT 0,
    sortingNumber int NOT NULL DEFAULT 0,
    deleted bit NOT NULL DEFAULT 0
)
GO

-- Per user differences from a type's approval and deputy defaults.
CREATE TABLE CalendarEntryApprovalSetting (
    userID bigint NOT NULL,
    calendarEntryTypeID int NOT NULL,
    multipleApproval bit NOT NULL DEFAULT 0,
    deputyNeeded bit NOT NULL DEFAULT 0,
    approvalNeeded bit NOT NULL DEFAULT 1,
    PRIMARY KEY (userID, calendarEntryTypeID)
)
GO

-- User-defined fields of an entry type and their values per entry.
CREATE TABLE CalendarEntryUserField (
    calendarEntryUserFieldID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    calendarEntryTypeID int NOT NULL,
    fieldName nvarchar(255) NOT NULL,
    mandatory bit NOT NULL DEFAULT 0,
    fieldClass nvarchar(50) NOT NULL DEFAULT 'TEXT',
    listData nvarchar(max) NULL
)
GO

CREATE TABLE CalendarEntryUserFieldValue (
    calendarEntryID bigint NOT NULL,
    calendarEntryUserFieldID int NOT NULL,
    fieldValue nvarchar(max) NULL,
    PRIMARY KEY (calendarEntryID, calendarEntryUserFieldID)
)
GO

-- serialCalendarEntryID is 0 for a single entry, else the ID of the first entry of its series.
-- StartNachmittag / EndVormittag (1 or 0): the first day starts at noon / the last day ends at noon.
CREATE TABLE CalendarEntry (
    calendarEntryID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    calendarEntryTypeID int NOT NULL,
    entryStart datetime NOT NULL,
    entryEnd datetime NOT NULL,
    entryTimeStamp datetime NOT NULL DEFAULT GETDATE(),
    caption nvarchar(255) NULL,
    comment nvarchar(max) NULL,
    deputyID bigint NULL,
    serialCalendarEntryID bigint NOT NULL DEFAULT 0,
    calendarEntryDayTimeID nvarchar(10) NULL,
    StartNachmittag int NOT NULL DEFAULT 0,
    EndVormittag int NOT NULL DEFAULT 0,
    overTimeMinutes int NOT NULL DEFAULT 0,
    chargeValue float NOT NULL DEFAULT 0,
    enabled bit NOT NULL DEFAULT 1,
    visible bit NOT NULL DEFAULT 1,
    exchangeID nvarchar(512) NULL,
    syncStatus int NOT NULL DEFAULT 0
)
GO

-- calendarEntryChangeTypeID: CREATE, PLAN, APPLICATION, APPROVAL, DISAPPROVAL, DEPUTYAPPROVAL,
-- PARTIALAPPROVAL, CANCELAPPLICATION, CANCELATION, DELETION. Types with a displayPriority
-- count as an entry's status.
CREATE TABLE CalendarEntryChangeType (
    calendarEntryChangeTypeID nvarchar(20) NOT NULL PRIMARY KEY,
    calendarEntryChangeType nvarchar(100) NOT NULL,
    calendarEntryChangeType_DE nvarchar(100) NOT NULL,
    displayPriority int NULL
)
GO

CREATE TABLE CalendarEntryChange (
    calendarEntryChangeID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    calendarEntryID bigint NOT NULL,
    changerUserID bigint NOT NULL,
    changeDateTime datetime NOT NULL DEFAULT GETDATE(),
    calendarEntryChangeTypeID nvarchar(20) NOT NULL,
    changeGuid uniqueidentifier NULL,
    comment nvarchar(max) NULL
)
GO

-- What an entry charges on each day (days of leave, or hours of overtime).
CREATE TABLE Calculation (
    calculationID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    calendarEntryID bigint NOT NULL,
    userID bigint NOT NULL,
    calendarEntryTypeID int NOT NULL,
    calendarEntryChangeTypeID nvarchar(20) NOT NULL,
    dayDate datetime NOT NULL,
    dayMultiplier float NOT NULL DEFAULT 0,
    dayMultiplierNeu float NOT NULL DEFAULT 0
)
GO

-- Holidays and date lists ------------------------------------------------------------------------

-- dateListTypeID: 1 region holidays (parentDatelistID 0 for a country), 2 user-defined date bar.
CREATE TABLE DateList (
    dateListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    dateListName nvarchar(255) NOT NULL,
    dateListTypeID int NOT NULL DEFAULT 1,
    parentDatelistID int NOT NULL DEFAULT 0,
    foreColor int NOT NULL DEFAULT -16777216,
    backColor int NOT NULL DEFAULT -1,
    usage nvarchar(max) NULL,
    hours nvarchar(max) NULL
)
GO

-- calendarDateTypeID FIXED_DATE: calendarDate is the date itself.
CREATE TABLE CalendarDate (
    calendarDateID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    calendarDate datetime NOT NULL,
    calendarDateName nvarchar(255) NOT NULL,
    dateListID int NOT NULL,
    calendarDateTypeID nvarchar(50) NOT NULL DEFAULT 'FIXED_DATE',
    offsetDays int NOT NULL DEFAULT 0,
    switchWeekDay1 int NOT NULL DEFAULT 0,
    offsetDaysSWD1 int NOT NULL DEFAULT 0,
    switchWeekDay2 int NOT NULL DEFAULT 0,
    offsetDaysSWD2 int NOT NULL DEFAULT 0,
    calendarWeekOffset int NOT NULL DEFAULT 0,
    complexMonth int NOT NULL DEFAULT 0,
    relatedCalendarDateID int NOT NULL DEFAULT 0,
    vacationSubtractionValue float NOT NULL DEFAULT 1
)
GO

CREATE TABLE User_has_DateList (
    userID bigint NOT NULL,
    dateListID int NOT NULL,
    isLeader bit NOT NULL DEFAULT 0,
    PRIMARY KEY (userID, dateListID)
)
GO

CREATE TABLE OrganisationalUnit_has_DateList (
    organisationalUnitID int NOT NULL,
    dateListID int NOT NULL,
    PRIMARY KEY (organisationalUnitID, dateListID)
)
GO

-- Leave and overtime -----------------------------------------------------------------------------

-- One row per user and leave year; vacationYear 1900 holds the user's defaults.
CREATE TABLE VacationLimit (
    userID bigint NOT NULL,
    vacationYear int NOT NULL,
    annualLeave decimal(9,2) NOT NULL DEFAULT 0,
    specialLeave decimal(9,2) NOT NULL DEFAULT 0,
    carriedLeave decimal(9,2) NOT NULL DEFAULT 0,
    carriedLeaveIsModified bit NOT NULL DEFAULT 0,
    vacationExpiry datetime NULL,
    paidLeaveBeforeExpiry decimal(9,2) NOT NULL DEFAULT 0,
    paidLeaveAfterExpiry decimal(9,2) NOT NULL DEFAULT 0,
    overtimeCarried decimal(9,2) NOT NULL DEFAULT 0,
    vacationNote nvarchar(max) NULL,
    isLocked bit NOT NULL DEFAULT 0,
    PRIMARY KEY (userID, vacationYear)
)
GO

-- Messages and skills ----------------------------------------------------------------------------

CREATE TABLE Message (
    messageID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    senderID bigint NOT NULL,
    recipientID bigint NOT NULL,
    createDate datetime NOT NULL DEFAULT GETDATE(),
    subject nvarchar(255) NULL,
    body nvarchar(max) NULL,
    readDate datetime NULL,
    sentDate datetime NULL,
    calendarEntryID bigint NULL,
    deleted bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE SkillCategory (
    skillCategoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    skillCategory nvarchar(255) NOT NULL
)
GO

CREATE TABLE Skill (
    skillID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    skill nvarchar(255) NOT NULL,
    skillCategoryID int NOT NULL DEFAULT 0,
    enabled bit NOT NULL DEFAULT 1,
    minAvailable int NOT NULL DEFAULT 0
)
GO

CREATE TABLE User_has_Skill (
    userID bigint NOT NULL,
    skillID int NOT NULL,
    knowledge int NOT NULL DEFAULT 0,
    PRIMARY KEY (userID, skillID)
)
GO

-- Reports: the procedures behind 010's typed data sets -------------------------------------------

-- UM4_GetUser.GetUser: one user with home unit, level and the predefined attributes.
CREATE PROCEDURE GetUser
    @language nvarchar(10),
    @userID bigint,
    @organisationalUnitID int = NULL
AS
BEGIN
    SELECT u.userID, u.surname, u.firstname, u.middlename, u.birthday,
        gv.value AS genderValue,
        CASE WHEN @language = 'de' THEN gp.translatedValue_DE ELSE gp.translatedValue END AS gender,
        CASE WHEN @language = 'de' THEN fp.translatedValue_DE ELSE fp.translatedValue END AS familyStatus,
        (SELECT value FROM User_has_UserAttribute WHERE userID = u.userID AND userAttributeID = 2) AS email,
        (SELECT value FROM User_has_UserAttribute WHERE userID = u.userID AND userAttributeID = 4) AS company,
        (SELECT value FROM User_has_UserAttribute WHERE userID = u.userID AND userAttributeID = 3) AS position,
        u.loginName, u.loginPassword, u.ntsid, u.visible, u.entryDate, u.retirementDate,
        o.organisationalUnitID, o.organisationalUnitName, uo.unitUserLevelID,
        CASE WHEN @language = 'de' THEN l.unitUserLevel_DE ELSE l.unitUserLevel END AS unitUserLevel
    FROM [User] u
        LEFT JOIN User_has_OrganisationalUnit uo ON uo.userID = u.userID AND uo.isAlias = 0
        LEFT JOIN OrganisationalUnit o ON o.organisationalUnitID = uo.organisationalUnitID
        LEFT JOIN UnitUserLevel l ON l.unitUserLevelID = uo.unitUserLevelID
        LEFT JOIN User_has_UserAttribute gv ON gv.userID = u.userID AND gv.userAttributeID = 1
        LEFT JOIN UserAttributePredefinedValue gp ON gp.userAttributeID = 1 AND gp.value = gv.value
        LEFT JOIN User_has_UserAttribute fv ON fv.userID = u.userID AND fv.userAttributeID = 6
        LEFT JOIN UserAttributePredefinedValue fp ON fp.userAttributeID = 6 AND fp.value = fv.value
    WHERE u.userID = @userID
        AND (@organisationalUnitID IS NULL OR uo.organisationalUnitID = @organisationalUnitID)
END
GO

-- UM4_GetUserList.GetUserList: the members of a unit (every employee in his home unit when
-- @organisationalUnitID is NULL or the root unit 0), one row per user; origUnit is the home unit.
CREATE PROCEDURE GetUserList
    @language nvarchar(10),
    @organisationalUnitID int = NULL,
    @userID bigint = NULL,
    @visible tinyint = NULL
AS
BEGIN
    SELECT u.userID, u.surname, u.firstname, u.middlename, u.birthday,
        gv.value AS genderValue,
        CASE WHEN @language = 'de' THEN gp.translatedValue_DE ELSE gp.translatedValue END AS gender,
        CASE WHEN @language = 'de' THEN fp.translatedValue_DE ELSE fp.translatedValue END AS familyStatus,
        (SELECT value FROM User_has_UserAttribute WHERE userID = u.userID AND userAttributeID = 2) AS email,
        (SELECT value FROM User_has_UserAttribute WHERE userID = u.userID AND userAttributeID = 4) AS company,
        (SELECT value FROM User_has_UserAttribute WHERE userID = u.userID AND userAttributeID = 3) AS position,
        u.loginName, u.loginPassword, u.ntsid, u.visible, u.entryDate, u.retirementDate,
        uo.organisationalUnitID, uo.unitUserLevelID, o.organisationalUnitName, uo.priority, uo.unitUserTypeID,
        h.organisationalUnitID AS origUnitID, ho.organisationalUnitName AS origUnitName,
        o.foreColor, o.backColor
    FROM [User] u
        INNER JOIN User_has_OrganisationalUnit uo ON uo.userID = u.userID
        INNER JOIN OrganisationalUnit o ON o.organisationalUnitID = uo.organisationalUnitID
        LEFT JOIN User_has_OrganisationalUnit h ON h.userID = u.userID AND h.isAlias = 0
        LEFT JOIN OrganisationalUnit ho ON ho.organisationalUnitID = h.organisationalUnitID
        LEFT JOIN User_has_UserAttribute gv ON gv.userID = u.userID AND gv.userAttributeID = 1
        LEFT JOIN UserAttributePredefinedValue gp ON gp.userAttributeID = 1 AND gp.value = gv.value
        LEFT JOIN User_has_UserAttribute fv ON fv.userID = u.userID AND fv.userAttributeID = 6
        LEFT JOIN UserAttributePredefinedValue fp ON fp.userAttributeID = 6 AND fp.value = fv.value
    WHERE u.userID > 0 AND u.deleted = 0
        AND ((ISNULL(@organisationalUnitID, 0) = 0 AND uo.isAlias = 0) OR uo.organisationalUnitID = @organisationalUnitID)
        AND (@userID IS NULL OR u.userID = @userID)
        AND (@visible IS NULL OR u.visible = @visible)
    ORDER BY u.surname, u.firstname
END
GO

-- The columns of UM4_GetReportsCalendarEntry and UM4_TotalOvertime: entries with their user,
-- deputy, type and latest status change.
CREATE PROCEDURE GetReportsCalendarEntry
    @language nvarchar(10),
    @calendarEntryID bigint
AS
BEGIN
    SELECT ce.calendarEntryID, ce.userID, u.firstname AS userFirstname, u.surname AS userSurname,
        (SELECT value FROM User_has_UserAttribute WHERE userID = ce.userID AND userAttributeID = 5) AS personalNr,
        ce.deputyID, d.firstname AS deputyFirstname, d.surname AS deputySurname,
        ce.entryStart, ce.entryEnd, ce.entryTimeStamp, ce.caption, ce.enabled,
        t.calendarEntryTypeID,
        CASE WHEN @language = 'de' THEN ISNULL(t.calendarEntryType_DE, t.calendarEntryType) ELSE t.calendarEntryType END AS calendarEntryType,
        t.calendarEntryClassID,
        CASE WHEN @language = 'de' THEN cl.calendarEntryClass_DE ELSE cl.calendarEntryClass END AS calendarEntryClass,
        t.backColor, t.foreColor, t.dayValue, t.hourValue, t.isCustom, ce.chargeValue, ce.visible,
        t.doExchangeEntry, t.fullAssistantRights, t.outOfOfficeEmail, t.planMode, t.isAbsence, t.multipleApproval,
        t.calendarEntryCollisionTypeID,
        CASE WHEN @language = 'de' THEN co.calendarEntryCollision_DE ELSE co.calendarEntryCollision END AS calendarEntryCollision,
        t.calendarEntryDayTypeID,
        CASE WHEN @language = 'de' THEN dt.calendarEntryDayType_DE ELSE dt.calendarEntryDayType END AS calendarEntryDayType,
        t.visibleInApp,
        ISNULL(ce.calendarEntryDayTimeID, 'ALL_DAY') AS calendarEntryDayTimeID,
        CASE WHEN @language = 'de' THEN tm.calendarEntryDayTime_DE ELSE tm.calendarEntryDayTime END AS calendarEntryDayTime,
        ce.overTimeMinutes,
        ch.changerUserID, cu.firstname AS changerFirstname, cu.surname AS changerSurname, ch.changeDateTime,
        ch.calendarEntryChangeTypeID,
        CASE WHEN @language = 'de' THEN ct.calendarEntryChangeType_DE ELSE ct.calendarEntryChangeType END AS calendarEntryChangeType,
        ce.comment, ce.calendarEntryID AS rowID, o.organisationalUnitName AS organisationalUnit,
        0 AS yearOverTimeSum
    FROM CalendarEntry ce
        INNER JOIN [User] u ON u.userID = ce.userID
        INNER JOIN CalendarEntryType t ON t.calendarEntryTypeID = ce.calendarEntryTypeID
        LEFT JOIN [User] d ON d.userID = ce.deputyID
        LEFT JOIN CalendarEntryClass cl ON cl.calendarEntryClassID = t.calendarEntryClassID
        LEFT JOIN CalendarEntryCollisionType co ON co.calendarEntryCollisionTypeID = t.calendarEntryCollisionTypeID
        LEFT JOIN CalendarEntryDayType dt ON dt.calendarEntryDayTypeID = t.calendarEntryDayTypeID
        LEFT JOIN CalendarEntryDayTime tm ON tm.calendarEntryDayTimeID = ISNULL(ce.calendarEntryDayTimeID, 'ALL_DAY')
        LEFT JOIN CalendarEntryChange ch ON ch.calendarEntryChangeID = (SELECT TOP 1 c2.calendarEntryChangeID
            FROM CalendarEntryChange c2 INNER JOIN CalendarEntryChangeType t2 ON t2.calendarEntryChangeTypeID = c2.calendarEntryChangeTypeID
            WHERE c2.calendarEntryID = ce.calendarEntryID AND t2.displayPriority IS NOT NULL
            ORDER BY c2.changeDateTime DESC, c2.calendarEntryChangeID DESC)
        LEFT JOIN CalendarEntryChangeType ct ON ct.calendarEntryChangeTypeID = ch.calendarEntryChangeTypeID
        LEFT JOIN [User] cu ON cu.userID = ch.changerUserID
        LEFT JOIN User_has_OrganisationalUnit uo ON uo.userID = ce.userID AND uo.isAlias = 0
        LEFT JOIN OrganisationalUnit o ON o.organisationalUnitID = uo.organisationalUnitID
    WHERE ce.calendarEntryID = @calendarEntryID
END
GO

-- UM4_TotalOvertime.GetOvertimeEntriesOfUser: a user's overtime entries (classes OVERTIME_MADE and
-- OVERTIME_TAKEN) that touch @startDate..@endDate; @calendarEntryTypeID 0 takes every type.
CREATE PROCEDURE GetOvertimeEntriesOfUser
    @language nvarchar(10),
    @userID bigint,
    @startDate datetime,
    @endDate datetime,
    @calendarEntryTypeID int = 0
AS
BEGIN
    SELECT ce.calendarEntryID, ce.userID, u.firstname AS userFirstname, u.surname AS userSurname,
        o.organisationalUnitName AS organisationalUnit,
        (SELECT value FROM User_has_UserAttribute WHERE userID = ce.userID AND userAttributeID = 5) AS personalNr,
        ce.deputyID, d.firstname AS deputyFirstname, d.surname AS deputySurname,
        ce.entryStart, ce.entryEnd, ce.entryTimeStamp, ce.caption, ce.enabled,
        t.calendarEntryTypeID,
        CASE WHEN @language = 'de' THEN ISNULL(t.calendarEntryType_DE, t.calendarEntryType) ELSE t.calendarEntryType END AS calendarEntryType,
        t.calendarEntryClassID,
        CASE WHEN @language = 'de' THEN cl.calendarEntryClass_DE ELSE cl.calendarEntryClass END AS calendarEntryClass,
        t.backColor, t.foreColor, t.dayValue, t.hourValue, t.isCustom, ce.chargeValue, ce.visible,
        t.doExchangeEntry, t.fullAssistantRights, t.outOfOfficeEmail, t.planMode, t.isAbsence, t.multipleApproval,
        t.calendarEntryCollisionTypeID,
        CASE WHEN @language = 'de' THEN co.calendarEntryCollision_DE ELSE co.calendarEntryCollision END AS calendarEntryCollision,
        t.calendarEntryDayTypeID,
        CASE WHEN @language = 'de' THEN dt.calendarEntryDayType_DE ELSE dt.calendarEntryDayType END AS calendarEntryDayType,
        t.visibleInApp,
        ISNULL(ce.calendarEntryDayTimeID, 'ALL_DAY') AS calendarEntryDayTimeID,
        CASE WHEN @language = 'de' THEN tm.calendarEntryDayTime_DE ELSE tm.calendarEntryDayTime END AS calendarEntryDayTime,
        ce.overTimeMinutes,
        ch.changerUserID, cu.firstname AS changerFirstname, cu.surname AS changerSurname, ch.changeDateTime,
        ch.calendarEntryChangeTypeID,
        CASE WHEN @language = 'de' THEN ct.calendarEntryChangeType_DE ELSE ct.calendarEntryChangeType END AS calendarEntryChangeType,
        ce.comment
    FROM CalendarEntry ce
        INNER JOIN [User] u ON u.userID = ce.userID
        INNER JOIN CalendarEntryType t ON t.calendarEntryTypeID = ce.calendarEntryTypeID
        LEFT JOIN [User] d ON d.userID = ce.deputyID
        LEFT JOIN CalendarEntryClass cl ON cl.calendarEntryClassID = t.calendarEntryClassID
        LEFT JOIN CalendarEntryCollisionType co ON co.calendarEntryCollisionTypeID = t.calendarEntryCollisionTypeID
        LEFT JOIN CalendarEntryDayType dt ON dt.calendarEntryDayTypeID = t.calendarEntryDayTypeID
        LEFT JOIN CalendarEntryDayTime tm ON tm.calendarEntryDayTimeID = ISNULL(ce.calendarEntryDayTimeID, 'ALL_DAY')
        LEFT JOIN CalendarEntryChange ch ON ch.calendarEntryChangeID = (SELECT TOP 1 c2.calendarEntryChangeID
            FROM CalendarEntryChange c2 INNER JOIN CalendarEntryChangeType t2 ON t2.calendarEntryChangeTypeID = c2.calendarEntryChangeTypeID
            WHERE c2.calendarEntryID = ce.calendarEntryID AND t2.displayPriority IS NOT NULL
            ORDER BY c2.changeDateTime DESC, c2.calendarEntryChangeID DESC)
        LEFT JOIN CalendarEntryChangeType ct ON ct.calendarEntryChangeTypeID = ch.calendarEntryChangeTypeID
        LEFT JOIN [User] cu ON cu.userID = ch.changerUserID
        LEFT JOIN User_has_OrganisationalUnit uo ON uo.userID = ce.userID AND uo.isAlias = 0
        LEFT JOIN OrganisationalUnit o ON o.organisationalUnitID = uo.organisationalUnitID
    WHERE ce.userID = @userID AND ce.visible = 1
        AND t.calendarEntryClassID IN ('OVERTIME_MADE', 'OVERTIME_TAKEN')
        AND (@calendarEntryTypeID = 0 OR ce.calendarEntryTypeID = @calendarEntryTypeID)
        AND ce.entryStart <= @endDate AND ce.entryEnd >= @startDate
    ORDER BY ce.entryStart
END
GO

-- Time tracking (002's Evrolor.CommonDatabase) ---------------------------------------------------

-- timeTableTypeID 0 is working time, 1 the break; the others are booked types.
CREATE TABLE TimeTableType (
    timeTableTypeID int NOT NULL PRIMARY KEY,
    timeTableType nvarchar(255) NOT NULL,
    timeTableType_DE nvarchar(255) NULL,
    isAbsence bit NOT NULL DEFAULT 0,
    isOutOfOffice bit NOT NULL DEFAULT 0,
    isEnabled bit NOT NULL DEFAULT 1,
    isVisible bit NOT NULL DEFAULT 1,
    isCustom bit NOT NULL DEFAULT 0,
    syncExchange bit NOT NULL DEFAULT 0,
    sendMail bit NOT NULL DEFAULT 0,
    foreColor int NULL,
    backColor int NULL,
    isWawiImported bit NOT NULL DEFAULT 0,
    wawiID bigint NOT NULL DEFAULT 0,
    artikelnummer nvarchar(255) NOT NULL DEFAULT ''
)
GO

-- timeTableProjectID 0 is "no project".
CREATE TABLE TimeTableProject (
    timeTableProjectID int NOT NULL PRIMARY KEY,
    timeTableProject nvarchar(255) NOT NULL,
    timeTableProject_DE nvarchar(255) NULL,
    isAbsence bit NULL,
    isOutOfOffice bit NULL,
    isEnabled bit NOT NULL DEFAULT 1,
    isVisible bit NOT NULL DEFAULT 1,
    isCustom bit NULL,
    syncExchange bit NOT NULL DEFAULT 0,
    sendMail bit NOT NULL DEFAULT 0,
    foreColor int NULL,
    backColor int NULL
)
GO

CREATE TABLE TimeKunde (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    bezeichnung nvarchar(255) NOT NULL,
    aktiv bit NOT NULL DEFAULT 1,
    wawiID bigint NOT NULL DEFAULT 0
)
GO

CREATE TABLE TimeTable (
    timestampID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    timestampRefId bigint NULL,
    userID bigint NOT NULL,
    timeTableTypeID int NOT NULL,
    projectID int NOT NULL DEFAULT 0,
    kundeId bigint NOT NULL DEFAULT 0,
    timeStamp datetimeoffset NOT NULL,
    isStart bit NOT NULL,
    isValid bit NOT NULL DEFAULT 1,
    isDeleted bit NOT NULL DEFAULT 0,
    isPending bit NOT NULL DEFAULT 0,
    autoWorktime bit NOT NULL DEFAULT 0,
    manuallySetBy bigint NULL,
    manuallySetDate datetime NULL,
    comment nvarchar(1024) NULL
)
GO

CREATE TABLE TimeTableActions (
    timeTableActionID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    actionUserID bigint NOT NULL,
    actionDateTime datetimeoffset NOT NULL,
    actionType int NOT NULL,
    actionState int NOT NULL,
    actionDecidedUserID bigint NULL,
    actionDecidedDateTime datetimeoffset NULL,
    timestampID bigint NOT NULL,
    timestampOldValue datetimeoffset NULL,
    timestampNewValue datetimeoffset NULL,
    sourceApplication nvarchar(255) NOT NULL DEFAULT '',
    sourceIP bigint NOT NULL DEFAULT 0,
    comment nvarchar(1024) NULL
)
GO

CREATE TABLE TimeTableUserState (
    userID bigint NOT NULL PRIMARY KEY,
    isPaused bit NOT NULL DEFAULT 0,
    currentKundeID bigint NOT NULL DEFAULT 0,
    runningProject int NOT NULL DEFAULT 0,
    pausedType int NULL
)
GO

CREATE TABLE Time_User_Type (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userId bigint NOT NULL,
    typeId int NOT NULL,
    deleted bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE Time_Kunde_Projekt (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    kundeId bigint NOT NULL,
    projektId int NOT NULL,
    deleted bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE Time_Projekt_User (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    projektId int NOT NULL,
    userId bigint NOT NULL,
    deleted bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

-- kontextTypID / kontextID name what a setting belongs to (global, a group, an employee).
CREATE TABLE TimeSetting (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    kontextTypID int NOT NULL,
    kontextID bigint NOT NULL,
    setting nvarchar(255) NOT NULL,
    value nvarchar(max) NULL,
    gueltigVon datetimeoffset NOT NULL,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

-- azVon, azBis and pausendauer are TimeSpan ticks.
CREATE TABLE TimeSettingAutoPausen (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    kontextTypID int NOT NULL,
    kontextID bigint NOT NULL,
    gruppe bigint NOT NULL,
    azVon bigint NULL,
    azBis bigint NULL,
    pausendauer bigint NOT NULL DEFAULT 0,
    gueltigVon datetime NOT NULL,
    deleted bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE TimeSettingAutoWorktime (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    kontextTypID int NOT NULL,
    kontextID bigint NOT NULL,
    von time NULL,
    gueltigVon datetime NOT NULL,
    deleted bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

-- kontostand, stunden and tempKontostand are TimeSpan values (seconds or ticks as 002 writes them).
CREATE TABLE TimeUeberstunden (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    zeitraumVon datetime NOT NULL,
    zeitraumBis datetime NOT NULL,
    kontostand bigint NOT NULL DEFAULT 0,
    abgeschlossenUserID bigint NULL,
    abgeschlossenAm datetime NULL,
    verifiziertUserID bigint NULL,
    verifiziertAm datetime NULL,
    aktiv bit NOT NULL DEFAULT 1,
    kommentar nvarchar(max) NULL,
    berVerfahrenAutoPause int NULL,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE TimeUeberstundenSonderkonto (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    zeitraumVon datetime NOT NULL,
    zeitraumBis datetime NOT NULL,
    kontostand bigint NOT NULL DEFAULT 0,
    abgeschlossenUserID bigint NULL,
    abgeschlossenAm datetime NULL,
    verifiziertUserID bigint NULL,
    verifiziertAm datetime NULL,
    aktiv bit NOT NULL DEFAULT 1,
    kommentar nvarchar(max) NULL,
    berVerfahrenAutoPause int NULL,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE TimeShadowUeberstunden (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    zeitraumVon datetime NOT NULL,
    zeitraumBis datetime NOT NULL,
    kontostand bigint NOT NULL DEFAULT 0,
    aktiv bit NOT NULL DEFAULT 1,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE TimeUeberstundenEintraege (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    datum datetime NOT NULL,
    kontoTyp int NOT NULL,
    art int NOT NULL,
    stunden bigint NOT NULL DEFAULT 0,
    status int NOT NULL,
    beantragtKommentar nvarchar(max) NOT NULL DEFAULT '',
    genehmigtAbgelehntKommentar nvarchar(max) NULL,
    tempKontostand bigint NOT NULL DEFAULT 0,
    geloescht bit NOT NULL DEFAULT 0,
    zeitTyp int NOT NULL DEFAULT 0,
    calendarEntryId bigint NULL,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE Gruppe (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    typId int NOT NULL,
    bezeichnung nvarchar(255) NOT NULL,
    kommentar nvarchar(max) NOT NULL DEFAULT '',
    vFarbe int NULL,
    hFarbe int NULL,
    aktiv bit NOT NULL DEFAULT 1,
    geloescht bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE Gruppe_Kontext (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    gruppeId bigint NOT NULL,
    kontextTypId int NOT NULL,
    kontextId bigint NOT NULL,
    gueltigVon datetimeoffset NOT NULL,
    gueltigBis datetimeoffset NULL,
    aktiv bit NOT NULL DEFAULT 1,
    vFarbe int NULL,
    hFarbe int NULL,
    versatzEnde int NOT NULL DEFAULT 0,
    prioritaet int NOT NULL DEFAULT 0,
    geloescht bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

-- Working-time profile (shift): times of day per weekday, breaks and duration in minutes.
CREATE TABLE Zeitprofil (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    bezeichnung nvarchar(255) NOT NULL,
    kurzbezeichnung nvarchar(50) NOT NULL DEFAULT '',
    kommentar nvarchar(max) NOT NULL DEFAULT '',
    aktiv bit NOT NULL DEFAULT 1,
    arbeitszeit bit NOT NULL DEFAULT 1,
    vorrangFeiertage bit NOT NULL DEFAULT 0,
    vorrangSonntag bit NOT NULL DEFAULT 0,
    vFarbe int NULL,
    hFarbe int NULL,
    vonArbeitZeitMo datetime NULL, bisArbeitZeitMo datetime NULL,
    vonArbeitZeitDi datetime NULL, bisArbeitZeitDi datetime NULL,
    vonArbeitZeitMi datetime NULL, bisArbeitZeitMi datetime NULL,
    vonArbeitZeitDo datetime NULL, bisArbeitZeitDo datetime NULL,
    vonArbeitZeitFr datetime NULL, bisArbeitZeitFr datetime NULL,
    vonArbeitZeitSa datetime NULL, bisArbeitZeitSa datetime NULL,
    vonArbeitZeitSo datetime NULL, bisArbeitZeitSo datetime NULL,
    vonPauseZeit datetime NULL, bisPauseZeit datetime NULL,
    vonPause2Zeit datetime NULL, bisPause2Zeit datetime NULL,
    dauer int NULL,
    prioritaet int NOT NULL DEFAULT 0,
    geloescht bit NOT NULL DEFAULT 0,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

CREATE TABLE TimeLog (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    kategorieID int NOT NULL,
    content nvarchar(max) NOT NULL,
    kontextTypID bigint NOT NULL DEFAULT 0,
    kontextID bigint NOT NULL DEFAULT 0,
    erstelltUserID bigint NOT NULL DEFAULT 0,
    erstelltAm datetime NOT NULL DEFAULT GETDATE()
)
GO

CREATE TABLE RevKommentare (
    id bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    kommentar nvarchar(max) NOT NULL,
    kontextId bigint NOT NULL,
    kontextTypId bigint NOT NULL,
    erstelltUserID bigint NULL, erstelltAm datetime NULL, geaendertUserID bigint NULL, geaendertAm datetime NULL
)
GO

-- Licence and themes -----------------------------------------------------------------------------

CREATE TABLE License (
    licData varbinary(max) NOT NULL
)
GO

CREATE TABLE Themes (
    themeId int NOT NULL,
    [key] nvarchar(255) NOT NULL,
    value nvarchar(max) NULL,
    PRIMARY KEY (themeId, [key])
)
GO

-- Start rows -------------------------------------------------------------------------------------

-- Passwords are stored encrypted (EvroLor.Common.Cryptor); the administrator's is 'admin'.
SET IDENTITY_INSERT [User] ON
INSERT INTO [User] (userID, surname, firstname, loginName, loginPassword, visible, appVisible, entryDate)
VALUES (0, 'Administrator', '', 'Administrator', 'oppJTHHsNM1CNmyyML1+vScDah33eGAH7sXYw4C1ZnU=', 0, 0, '19000101')
SET IDENTITY_INSERT [User] OFF
GO

-- The calendar colours that 010's main window and local settings read for the logged-on user.
INSERT INTO UserSetting (userID, setting, value) VALUES (0, 'UM4_ColorWorkDays', '-1')
INSERT INTO UserSetting (userID, setting, value) VALUES (0, 'UM4_ColorFreeDays', '-2894893')
INSERT INTO UserSetting (userID, setting, value) VALUES (0, 'UM4_ColorLine', '-5592406')
INSERT INTO UserSetting (userID, setting, value) VALUES (0, 'UM4_ColorSelectionLine', '-16776961')
GO


SET IDENTITY_INSERT OrganisationalUnit ON
INSERT INTO OrganisationalUnit (organisationalUnitID, organisationalUnitName, parentID) VALUES (0, 'Company', NULL)
SET IDENTITY_INSERT OrganisationalUnit OFF
GO

INSERT INTO UnitUserLevel (unitUserLevelID, unitUserLevel, unitUserLevel_DE) VALUES (0, 'Standard', 'Standard')
INSERT INTO UnitUserLevel (unitUserLevelID, unitUserLevel, unitUserLevel_DE) VALUES (1, 'Assistant', 'Assistent')
INSERT INTO UnitUserLevel (unitUserLevelID, unitUserLevel, unitUserLevel_DE) VALUES (2, 'Leader', 'Vorgesetzter')
GO

INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (1, 'Monday', 'Montag')
INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (2, 'Tuesday', 'Dienstag')
INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (3, 'Wednesday', 'Mittwoch')
INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (4, 'Thursday', 'Donnerstag')
INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (5, 'Friday', 'Freitag')
INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (6, 'Saturday', 'Samstag')
INSERT INTO WeekDay (weekDayID, weekDay, weekDay_DE) VALUES (7, 'Sunday', 'Sonntag')
GO

-- The company's working week: 8 hours Monday to Friday.
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 1, 480)
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 2, 480)
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 3, 480)
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 4, 480)
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 5, 480)
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 6, 0)
INSERT INTO OrganisationalUnitWorkDay (organisationalUnitID, weekDayID, workTime) VALUES (0, 7, 0)
GO

SET IDENTITY_INSERT UserAttribute ON
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (1, 'Gender', 'Gender', 'Geschlecht', 'string', 1, 1)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (2, 'Email', 'Email', 'E-Mail', 'string', 1, 2)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (3, 'Position', 'Position', 'Position', 'string', 1, 3)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (4, 'Company', 'Company', 'Firma', 'string', 1, 4)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (5, 'Personal number', 'Personal number', 'Personalnummer', 'string', 1, 5)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (6, 'Family status', 'Family status', 'Familienstand', 'string', 1, 6)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (7, 'Telephone', 'Telephone', 'Telefon', 'string', 1, 7)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (8, 'Children', 'Children', 'Kinder', 'string', 1, 8)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (9, 'Info', 'Info', 'Info', 'string', 1, 9)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (32, 'Full time', 'Full time', 'Vollzeit', 'string', 1, 32)
INSERT INTO UserAttribute (userAttributeID, userAttributeName, userAttribute, userAttribute_DE, dataType, locked, sortOrder) VALUES (33, 'External', 'External', 'Extern', 'string', 1, 33)
SET IDENTITY_INSERT UserAttribute OFF
GO

INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (1, '0', 'not specified', 'keine Angabe')
INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (1, '1', 'male', 'männlich')
INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (1, '2', 'female', 'weiblich')
INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (6, '0', 'not specified', 'keine Angabe')
INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (6, '1', 'single', 'ledig')
INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (6, '2', 'married', 'verheiratet')
GO

INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_USERS', 'Administer employees', 'Mitarbeiter verwalten', 1)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_GLOBALSETTINGS', 'Administer global settings', 'Globale Einstellungen verwalten', 2)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_CALENDAR_ENTRY_TYPES', 'Administer entry types', 'Eintragsarten verwalten', 3)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_DATELISTS', 'Administer holidays', 'Feiertage verwalten', 4)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_LICENSES', 'Administer licences', 'Lizenzen verwalten', 5)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_OVERTIME', 'Administer overtime', 'Überstunden verwalten', 6)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ADM_PROJECTS', 'Administer projects', 'Projekte verwalten', 7)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ORG_SHOW_ALL_ORG_ON', 'Show all units', 'Alle Abteilungen anzeigen', 10)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ORG_VIEWING_TO_ROOT_FOLDER_ALLOWED', 'View up to the root unit', 'Ansicht bis zur obersten Abteilung', 11)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ENTRY_CHANGE_ALL', 'Change all entries', 'Alle Einträge ändern', 20)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ENTRY_CHANGE_DEACTIVATED', 'Change entries of deactivated employees', 'Einträge deaktivierter Mitarbeiter ändern', 21)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ENTRY_HALF_DAYS_ALLOWED', 'Half days allowed', 'Halbe Tage erlaubt', 22)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ENTRY_EDIT_OWN_OVERTIME', 'Edit own overtime', 'Eigene Überstunden bearbeiten', 23)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ENTRY_EDIT_UNIT_OVERTIME', 'Edit overtime of the unit', 'Überstunden der Abteilung bearbeiten', 24)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ENTRY_USR_CAN_VIEW_SICKNESS', 'View sickness entries', 'Krankheitseinträge sehen', 25)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_TA_CAN_ALLOWED_ALL', 'Assistant: all rights', 'Assistent: alle Rechte', 30)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_TA_CAN_CREATE_APPLICATIONS', 'Assistant: create applications', 'Assistent: Anträge erstellen', 31)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_TA_CAN_CREATE_AND_APPROVE_ENTRIES', 'Assistant: create and approve entries', 'Assistent: Einträge erstellen und genehmigen', 32)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_TA_CAN_CREATE_SICKNESS', 'Assistant: create sickness entries', 'Assistent: Krankheit eintragen', 33)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_TA_CAN_CANCEL_ENTRIES_CR_BY_HIMSELF', 'Assistant: cancel own entries', 'Assistent: eigene Einträge stornieren', 34)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_USR_CAN_CHANGE_APPLICANT', 'Change the applicant', 'Antragsteller ändern', 40)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_USR_CAN_COMPLETE_ENTRIES', 'Complete entries', 'Einträge abschließen', 41)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_USR_SHOW_DEACTIVATED', 'Show deactivated employees', 'Deaktivierte Mitarbeiter anzeigen', 42)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_USR_ALLOW_PRINT', 'Print', 'Drucken', 43)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_USR_RESTRICTED_TIMELINE', 'Restricted calendar', 'Eingeschränkter Kalender', 44)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_REPORTS', 'Reports', 'Berichte', 50)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_WEB_MODUL_AVALIABLE', 'Web module', 'Webmodul', 51)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ALLOWED_TO_EDIT_YEAR_DATA', 'Edit year data', 'Jahresdaten bearbeiten', 52)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_DATEBARS_ADMINISTRATION', 'Administer date bars', 'Datumsleisten verwalten', 53)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_OPTIONS_RESTRICTED', 'Restricted options', 'Eingeschränkte Optionen', 54)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_OWN_ORGUNIT_VISIBLE', 'Own unit visible', 'Eigene Abteilung sichtbar', 55)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_CAN_VIEW_SUB_GROUPS', 'View sub units', 'Unterabteilungen sehen', 56)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_EMPLOYEE_SHOW_ABSENCE_PRESSENCE_ONLY', 'Show absence and presence only', 'Nur Ab- und Anwesenheit anzeigen', 57)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_DATA_EXPORT', 'Export data', 'Daten exportieren', 58)
INSERT INTO Authorisation (authorisationID, authorisationName, authorisationName_DE, sortOrder) VALUES ('UM_ERW_ZEITDEF_AKTIV', 'Extended day definitions', 'Erweiterte Tagesdefinitionen', 59)
GO

-- Empty values are set by the program on first use (client versions, licence start).
INSERT INTO GlobalParameter (parameter, value) VALUES ('CALCULATE_APPLICATIONS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ROUND_LEAVE', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('OVERTIME_MODULE', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('SHIFT_MODULE', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('LEADER_MAY_EDIT_OWN_PROPS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('LEADER_MAY_APPROVE_OWN_ENTRIES', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('LEADER_MAY_CHANGE_UNIT_PROPS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('LEADER_MAY_EDIT_EMP_PROPS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('DEPUTY_PERMISSION_INHERITANCE', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('TA_CAN_EDIT_EMPS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PERMISSION_INHERITANCE', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PERMISSION_INHERITANCE_MAIL', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('DEPUTY_MUST_APPROVE', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('REMAINING_LEAVE_OVERRUN', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('SHOW_BIRTHDAYS', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('SHOW_JUBILEES', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('SHOW_ADD_MONTH_WEBMODUL', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ALLOW_HALF_DAY_ENTRIES', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('DISABLE_AUTOMATIC_UPDATES', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('GLOBAL_SYNCHRONIZATION', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('NOTIFY_ALL_ALS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('REMAINING_LEAVE_EXCEEDING_ACTION', 'WARNING')
INSERT INTO GlobalParameter (parameter, value) VALUES ('DEPUTY_ENTRY_COLLISION_ACTION', 'WARNING')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ABSENCE_EXCLUSION_ACTION', 'WARNING')
INSERT INTO GlobalParameter (parameter, value) VALUES ('OUTSIDE_OF_EMPLOYMENT_DATES_ACTION', 'WARNING')
INSERT INTO GlobalParameter (parameter, value) VALUES ('OVERTIME_EXCEEDING_ACTION', 'WARNING')
INSERT INTO GlobalParameter (parameter, value) VALUES ('OVERTIME_OVERCHARGE_LIMIT', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('OVERTIME_DEDUCTION_FULL_DAY', '8')
INSERT INTO GlobalParameter (parameter, value) VALUES ('OVERTIME_DEDUCTION_HALF_DAY', '4')
INSERT INTO GlobalParameter (parameter, value) VALUES ('SEND_ENTRY_CONFIRMATION', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('REQUIRE_APPROVAL_BY_ABSENT', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PICTURE_DO_NOT_SHOW', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PICTURE_SHOW_USER_DEFINED', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PICTURE_SHOW_COMMON', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PICTURE_COMMON_PATH', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('UM_NETWORK_UPDATE', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('UM_NETWORK_UPDATE_PATH', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('UM_NETWORK_UPDATE_PARAMETER', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('UM_NETWORK_UPDATE_VERSION', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_SERVER', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_EXT_SERVER', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_SERVER_VERSION', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_USERNAME', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_PASSWORD', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_DOMAIN', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('EWS_PRIMARY_DC', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ANNUAL_LEAVE', '30')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ANNUAL_LEAVE_EXPIRATION', '03-31')
INSERT INTO GlobalParameter (parameter, value) VALUES ('DEFAULT_EMPLOYEE_REGION', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('START_OF_BUSINESS_YEAR', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PERSONAL_STRENGTH_CALCAPP', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('PERSONAL_STRENGTH_HALFDAYS', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('LOGIN_STANDALONE', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ALLOW_AUTOMATIC_LOGIN', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('ALLOW_MANUAL_LOGIN', '1')
INSERT INTO GlobalParameter (parameter, value) VALUES ('DEFAULT_AUTOMATIC_LOGIN_TYPE', 'WINAUTH')
INSERT INTO GlobalParameter (parameter, value) VALUES ('HIDE_LOGIN_INFO', '0')
INSERT INTO GlobalParameter (parameter, value) VALUES ('MIN_CLIENT_VERSION', '')
INSERT INTO GlobalParameter (parameter, value) VALUES ('MAX_CLIENT_VERSION', '')
GO

INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('LEAVESUB_ABSENCE', 'Leave', 'Urlaub')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('LEAVEMOD_PRESENCE', 'Leave correction', 'Urlaubskorrektur')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('SICKNESS', 'Sickness', 'Krankheit')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('VACATION_LOCK', 'Leave lock', 'Urlaubssperre')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('FLEXI_CAPTION', 'Flexitime', 'Gleitzeit')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('OVERTIME_MADE', 'Overtime made', 'Überstunden aufgebaut')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('OVERTIME_TAKEN', 'Overtime taken', 'Überstunden abgebaut')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('USER_DEFINED', 'User-defined', 'Benutzerdefiniert')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('ZE_MOD_ABSENCE_DAYS', 'Time tracking absence (days)', 'Zeiterfassung Abwesenheit (Tage)')
INSERT INTO CalendarEntryClass (calendarEntryClassID, calendarEntryClass, calendarEntryClass_DE) VALUES ('ZE_MOD_ABSENCE_TIME', 'Time tracking absence (time)', 'Zeiterfassung Abwesenheit (Zeit)')
GO

INSERT INTO CalendarEntryCollisionType (calendarEntryCollisionTypeID, calendarEntryCollision, calendarEntryCollision_DE) VALUES ('OFF', 'Off', 'Aus')
INSERT INTO CalendarEntryCollisionType (calendarEntryCollisionTypeID, calendarEntryCollision, calendarEntryCollision_DE) VALUES ('WARNING', 'Warning', 'Warnung')
INSERT INTO CalendarEntryCollisionType (calendarEntryCollisionTypeID, calendarEntryCollision, calendarEntryCollision_DE) VALUES ('CRITICAL', 'Critical', 'Kritisch')
GO

INSERT INTO CalendarEntryDayType (calendarEntryDayTypeID, calendarEntryDayType, calendarEntryDayType_DE) VALUES ('EVERY_DAY', 'Every day', 'Jeder Tag')
INSERT INTO CalendarEntryDayType (calendarEntryDayTypeID, calendarEntryDayType, calendarEntryDayType_DE) VALUES ('WORK_DAY', 'Working days', 'Arbeitstage')
INSERT INTO CalendarEntryDayType (calendarEntryDayTypeID, calendarEntryDayType, calendarEntryDayType_DE) VALUES ('FREE_DAY', 'Free days', 'Freie Tage')
GO

INSERT INTO CalendarEntryDayTime (calendarEntryDayTimeID, calendarEntryDayTime, calendarEntryDayTime_DE) VALUES ('ALL_DAY', 'All day', 'Ganztägig')
INSERT INTO CalendarEntryDayTime (calendarEntryDayTimeID, calendarEntryDayTime, calendarEntryDayTime_DE) VALUES ('MORNING', 'Morning', 'Vormittag')
INSERT INTO CalendarEntryDayTime (calendarEntryDayTimeID, calendarEntryDayTime, calendarEntryDayTime_DE) VALUES ('AFTERNOON', 'Afternoon', 'Nachmittag')
GO

INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('CREATE', 'Created', 'Erstellt', 1)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('PLAN', 'Planned', 'Geplant', 2)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('APPLICATION', 'Applied', 'Beantragt', 3)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('DEPUTYAPPROVAL', 'Approved by deputy', 'Vom Stellvertreter genehmigt', 4)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('PARTIALAPPROVAL', 'Partially approved', 'Teilweise genehmigt', 5)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('APPROVAL', 'Approved', 'Genehmigt', 6)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('DISAPPROVAL', 'Disapproved', 'Abgelehnt', 7)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('CANCELAPPLICATION', 'Cancellation applied', 'Stornierung beantragt', 8)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('CANCELATION', 'Cancelled', 'Storniert', 9)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('DELETION', 'Deleted', 'Gelöscht', 10)
INSERT INTO CalendarEntryChangeType (calendarEntryChangeTypeID, calendarEntryChangeType, calendarEntryChangeType_DE, displayPriority) VALUES ('MODIFICATION', 'Changed', 'Geändert', NULL)
GO

-- The fixed entry types; isCustom 0 keeps their names.
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Vacation', 'Urlaub', 'U', 'LEAVESUB_ABSENCE', 'WARNING', 'WORK_DAY', -16777216, -7876885, 1, 1, 0, 1, 1)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Sickness', 'Krankheit', 'K', 'SICKNESS', 'WARNING', 'WORK_DAY', -16777216, -32640, 1, 1, 0, 0, 2)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Special leave', 'Sonderurlaub', 'SU', 'LEAVEMOD_PRESENCE', 'WARNING', 'WORK_DAY', -16777216, -2302756, 1, 1, 0, 1, 3)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Overtime made', 'Überstunden aufgebaut', 'Ü+', 'OVERTIME_MADE', 'OFF', 'EVERY_DAY', -16777216, -3342388, 0, 0, 0, 1, 4)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Overtime taken', 'Überstunden abgebaut', 'Ü-', 'OVERTIME_TAKEN', 'WARNING', 'WORK_DAY', -16777216, -6697729, 0, 1, 0, 1, 5)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Leave lock', 'Urlaubssperre', 'US', 'VACATION_LOCK', 'CRITICAL', 'EVERY_DAY', -1, -8388608, 0, 0, 0, 0, 6)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Business trip', 'Dienstreise', 'DR', 'USER_DEFINED', 'WARNING', 'WORK_DAY', -16777216, -5383962, 0, 1, 1, 1, 7)
INSERT INTO CalendarEntryType (calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, foreColor, backColor, dayValue, isAbsence, isCustom, approvalRequired, sortingNumber)
VALUES ('Training', 'Schulung', 'S', 'USER_DEFINED', 'WARNING', 'WORK_DAY', -16777216, -1146130, 0, 1, 1, 1, 8)
GO

INSERT INTO TimeTableType (timeTableTypeID, timeTableType, timeTableType_DE, isVisible, isCustom) VALUES (0, 'Working time', 'Arbeitszeit', 1, 0)
INSERT INTO TimeTableType (timeTableTypeID, timeTableType, timeTableType_DE, isVisible, isCustom) VALUES (1, 'Break', 'Pause', 1, 0)
INSERT INTO TimeTableProject (timeTableProjectID, timeTableProject, timeTableProject_DE, isVisible) VALUES (0, 'No project', 'Kein Projekt', 0)
GO

-- AbsenceManager ---------------------------------------------------------------------------------

-- Employees who must not be absent at the same time as the user.
CREATE TABLE User_has_Exclusion (
    userID bigint NOT NULL,
    excludedUserID bigint NOT NULL,
    PRIMARY KEY (userID, excludedUserID)
)
GO

-- Exchange synchronisation: a leader's members' entries into his own calendar, the user's own
-- entries into his unit's public calendar.
ALTER TABLE [User] ADD membersInPersonalCalendarSync bit NOT NULL DEFAULT 0
GO
ALTER TABLE [User] ADD syncOwnInPublic bit NOT NULL DEFAULT 0
GO

-- Approvals an entry of the user needs; userDefinedApproval: his own CalendarEntryApprovalSetting
-- rows apply instead of the entry types' defaults; an absence longer than substitutionLimit days
-- without deputy is, by substitutionLimitAction, let pass (0), warned of (1) or refused (2).
ALTER TABLE [User] ADD entryApprovalCount int NOT NULL DEFAULT 1
GO
ALTER TABLE [User] ADD userDefinedApproval bit NOT NULL DEFAULT 0
GO
ALTER TABLE [User] ADD substitutionLimit int NOT NULL DEFAULT 0
GO
ALTER TABLE [User] ADD substitutionLimitAction int NOT NULL DEFAULT 0
GO

-- deleted: gone from the recipient's inbox; deletedBySender: gone from the sender's outbox.
ALTER TABLE Message ADD deletedBySender bit NOT NULL DEFAULT 0
GO

-- Who is told about the entries of a type reaching a status in a unit; sendMail 0 switches a rule off.
CREATE TABLE UserExtendedNotification (
    userID bigint NOT NULL,
    organisationalUnitID int NOT NULL,
    calendarEntryTypeID int NOT NULL,
    calendarEntryChangeTypeID nvarchar(20) NOT NULL,
    sendMail bit NOT NULL DEFAULT 1,
    PRIMARY KEY (userID, organisationalUnitID, calendarEntryTypeID, calendarEntryChangeTypeID)
)
GO

CREATE TABLE Plugin (
    pluginID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    pluginGUID nvarchar(100) NOT NULL,
    pluginName nvarchar(255) NULL,
    version nvarchar(50) NOT NULL,
    pluginType int NOT NULL DEFAULT 0,
    installCount int NOT NULL DEFAULT 0,
    autoInstall bit NOT NULL DEFAULT 0,
    autoUpdate bit NOT NULL DEFAULT 0,
    description nvarchar(max) NULL,
    urlPath nvarchar(max) NULL
)
GO

CREATE TABLE PluginUserConfig (
    userID bigint NOT NULL,
    pluginGUID nvarchar(100) NOT NULL,
    configKey nvarchar(255) NOT NULL,
    value nvarchar(max) NULL,
    PRIMARY KEY (userID, pluginGUID, configKey)
)
GO

-- The database version; UpdateDatabase brings older ones up to the program's.
INSERT INTO GlobalParameter (parameter, value) VALUES ('DB_VERSION', '1')
GO

-- AbsenceManager: calendar entries, leave accounts, overtime --------------------------------------

-- Flags the import tool sets on the entries it brings in.
ALTER TABLE CalendarEntry ADD calculatedChargeInDays bit NOT NULL DEFAULT 0, imported bit NOT NULL DEFAULT 0
GO

-- Comment on the special leave of a year, and who set its carried leave by hand.
ALTER TABLE VacationLimit ADD specialLeaveComment nvarchar(max) NULL, carriedLeaveModifierID bigint NULL
GO

-- Years whose entries and leave accounts may no longer change.
CREATE TABLE YearLock (
    lockYear int NOT NULL PRIMARY KEY
)
GO

-- The rule of a series of entries; its entries carry its ID in serialCalendarEntryID. dates: the
-- chosen days as yyyy-MM-dd;yyyy-MM-dd...
CREATE TABLE CalendarEntrySerial (
    serialID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    startDate datetime NOT NULL,
    endDate datetime NOT NULL,
    entryLength int NOT NULL DEFAULT 1,
    repeats int NOT NULL DEFAULT 0,
    everyWorkDay bit NOT NULL DEFAULT 0,
    dates nvarchar(max) NULL,
    ignoresDeputyEntries bit NOT NULL DEFAULT 0,
    ignoresExclusions bit NOT NULL DEFAULT 0,
    noNotificationMail bit NOT NULL DEFAULT 0,
    skipsCollisions bit NOT NULL DEFAULT 0
)
GO

-- Overtime booked by hand (and imported) is kept as entries of these hidden types.
SET IDENTITY_INSERT CalendarEntryType ON
INSERT INTO CalendarEntryType (calendarEntryTypeID, calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, dayValue, isAbsence, isCustom, visibleInApp, approvalRequired, sortingNumber)
VALUES (1000, 'Overtime made (manual)', 'Überstunden aufgebaut (manuell)', 'Ü+', 'OVERTIME_MADE', 'OFF', 'EVERY_DAY', 0, 0, 0, 0, 0, 1000)
INSERT INTO CalendarEntryType (calendarEntryTypeID, calendarEntryType, calendarEntryType_DE, shortName, calendarEntryClassID, calendarEntryCollisionTypeID, calendarEntryDayTypeID, dayValue, isAbsence, isCustom, visibleInApp, approvalRequired, sortingNumber)
VALUES (1001, 'Overtime taken (manual)', 'Überstunden abgebaut (manuell)', 'Ü-', 'OVERTIME_TAKEN', 'OFF', 'EVERY_DAY', 0, 0, 0, 0, 0, 1001)
SET IDENTITY_INSERT CalendarEntryType OFF
GO

-- Import tool (008) ------------------------------------------------------------------------------

-- A user's notes on a span of time, taken over from an UrlaubsManager 3 export.
CREATE TABLE UserNote (
    userNoteID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    userID bigint NOT NULL,
    caption nvarchar(max) NULL,
    dateTimeBegin datetime NOT NULL,
    dateTimeEnd datetime NOT NULL,
    fixedDate bit NOT NULL DEFAULT 0,
    showImage bit NOT NULL DEFAULT 0,
    foreColor int NOT NULL DEFAULT 0,
    backColor int NOT NULL DEFAULT 0,
    lastChange datetime NULL,
    noteType nvarchar(20) NOT NULL DEFAULT 'NORMAL'
)
GO

-- A project (type 4) or date bar (type 2) of the export under its own ID: @userIDs its members,
-- @dates its days (yyyy-MM-ddTHH:mm:ss), @dateNames the name of each day ('' for the list's name),
-- each list separated by ';'.
CREATE PROCEDURE ImportDateList
    @dateListID int,
    @dateListName nvarchar(255),
    @dateListTypeID int,
    @foreColor int,
    @backColor int,
    @userIDs nvarchar(max),
    @dates nvarchar(max),
    @usage nvarchar(max),
    @hours nvarchar(max),
    @dateNames nvarchar(max)
AS
BEGIN
    DECLARE @item nvarchar(max)
    DECLARE @name nvarchar(max)
    DECLARE @pos int
    SET IDENTITY_INSERT DateList ON
    INSERT INTO DateList (dateListID, dateListName, dateListTypeID, parentDatelistID, foreColor, backColor, usage, hours)
    VALUES (@dateListID, @dateListName, @dateListTypeID, 0, @foreColor, @backColor, @usage, @hours)
    SET IDENTITY_INSERT DateList OFF
    SET @userIDs = @userIDs + ';'
    WHILE LEN(@userIDs) > 0
    BEGIN
        SET @pos = CHARINDEX(';', @userIDs)
        SET @item = LEFT(@userIDs, @pos - 1)
        SET @userIDs = SUBSTRING(@userIDs, @pos + 1, LEN(@userIDs))
        IF LEN(@item) > 0
            INSERT INTO User_has_DateList (userID, dateListID, isLeader) VALUES (CAST(@item AS bigint), @dateListID, 0)
    END
    SET @dates = @dates + ';'
    SET @dateNames = @dateNames + ';'
    WHILE LEN(@dates) > 0
    BEGIN
        SET @pos = CHARINDEX(';', @dates)
        SET @item = LEFT(@dates, @pos - 1)
        SET @dates = SUBSTRING(@dates, @pos + 1, LEN(@dates))
        SET @name = ''
        SET @pos = CHARINDEX(';', @dateNames)
        IF @pos > 0
        BEGIN
            SET @name = LEFT(@dateNames, @pos - 1)
            SET @dateNames = SUBSTRING(@dateNames, @pos + 1, LEN(@dateNames))
        END
        IF LEN(@item) > 0
            INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, calendarDateTypeID)
            VALUES (CAST(@item AS datetime), CASE WHEN LEN(@name) > 0 THEN @name ELSE @dateListName END, @dateListID, 'FIXED_DATE')
    END
END
GO
