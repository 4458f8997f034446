-- Demo company for UrlaubsManager 4: runs after UM4_CREATE_DB.sql when the wizard's "Demo data"
-- box is ticked. Three units under the company, six employees (login name and password below),
-- region holidays, leave accounts and entries of the current year in each status.
-- Logins: abecker, tschmidt, jwagner, mfischer, lweber, shoffmann; password of each: demo.

SET IDENTITY_INSERT OrganisationalUnit ON
INSERT INTO OrganisationalUnit (organisationalUnitID, organisationalUnitName, parentID, backColor, minOccupancy) VALUES (1, 'Management', 0, -3355393, 0)
INSERT INTO OrganisationalUnit (organisationalUnitID, organisationalUnitName, parentID, backColor, minOccupancy) VALUES (2, 'Sales', 0, -3342388, 1)
INSERT INTO OrganisationalUnit (organisationalUnitID, organisationalUnitName, parentID, backColor, minOccupancy) VALUES (3, 'Development', 0, -13108, 1)
SET IDENTITY_INSERT OrganisationalUnit OFF
GO

-- The employees' password 'demo', encrypted as the program stores passwords.
SET IDENTITY_INSERT [User] ON
INSERT INTO [User] (userID, surname, firstname, birthday, loginName, loginPassword, entryDate, deputyID) VALUES (1, 'Becker', 'Anna', '19720314', 'abecker', '2iiEm4gvEVc3MOWMmYBAb3vdIoYXjkO6Yd9HESq0TFc=', '20050101', 2)
INSERT INTO [User] (userID, surname, firstname, birthday, loginName, loginPassword, entryDate, deputyID) VALUES (2, 'Schmidt', 'Thomas', '19780622', 'tschmidt', '2iiEm4gvEVc3MOWMmYBAb3vdIoYXjkO6Yd9HESq0TFc=', '20080401', 3)
INSERT INTO [User] (userID, surname, firstname, birthday, loginName, loginPassword, entryDate, deputyID) VALUES (3, 'Wagner', 'Julia', '19890905', 'jwagner', '2iiEm4gvEVc3MOWMmYBAb3vdIoYXjkO6Yd9HESq0TFc=', '20150301', 2)
INSERT INTO [User] (userID, surname, firstname, birthday, loginName, loginPassword, entryDate, deputyID) VALUES (4, 'Fischer', 'Michael', '19811127', 'mfischer', '2iiEm4gvEVc3MOWMmYBAb3vdIoYXjkO6Yd9HESq0TFc=', '20100701', 5)
INSERT INTO [User] (userID, surname, firstname, birthday, loginName, loginPassword, entryDate, deputyID) VALUES (5, 'Weber', 'Laura', '19930218', 'lweber', '2iiEm4gvEVc3MOWMmYBAb3vdIoYXjkO6Yd9HESq0TFc=', '20180115', 6)
INSERT INTO [User] (userID, surname, firstname, birthday, loginName, loginPassword, entryDate, deputyID) VALUES (6, 'Hoffmann', 'Stefan', '19860710', 'shoffmann', '2iiEm4gvEVc3MOWMmYBAb3vdIoYXjkO6Yd9HESq0TFc=', '20120901', 5)
SET IDENTITY_INSERT [User] OFF
GO

INSERT INTO UserSetting (userID, setting, value) SELECT u.userID, s.setting, s.value FROM [User] u, UserSetting s WHERE u.userID > 0 AND s.userID = 0 AND s.setting LIKE 'UM4_Color%'
GO


-- Levels: 2 leader, 1 assistant, 0 standard.
INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, priority) VALUES (1, 1, 2, 1)
INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, priority) VALUES (2, 2, 2, 1)
INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, priority) VALUES (3, 2, 0, 2)
INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, priority) VALUES (4, 3, 2, 1)
INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, priority) VALUES (5, 3, 0, 3)
INSERT INTO User_has_OrganisationalUnit (userID, organisationalUnitID, unitUserLevelID, priority) VALUES (6, 3, 1, 2)
GO

INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (1, 1, '2')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (1, 2, 'anna.becker@example.com')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (1, 3, 'Managing director')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (1, 5, '1001')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (2, 1, '1')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (2, 2, 'thomas.schmidt@example.com')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (2, 3, 'Head of sales')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (2, 5, '1002')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (3, 1, '2')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (3, 2, 'julia.wagner@example.com')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (3, 3, 'Sales representative')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (3, 5, '1003')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (4, 1, '1')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (4, 2, 'michael.fischer@example.com')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (4, 3, 'Head of development')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (4, 5, '1004')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (5, 1, '2')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (5, 2, 'laura.weber@example.com')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (5, 3, 'Developer')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (5, 5, '1005')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (6, 1, '1')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (6, 2, 'stefan.hoffmann@example.com')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (6, 3, 'Developer')
INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (6, 5, '1006')
GO

-- 8 hours Monday to Friday for everyone.
INSERT INTO UserWorkDay (userID, weekDayID, workTime)
SELECT u.userID, w.weekDayID, CASE WHEN w.weekDayID <= 5 THEN 480 ELSE 0 END
FROM [User] u CROSS JOIN WeekDay w WHERE u.userID > 0
GO

-- Leave of the current year and the user defaults (year 1900): 30 days, leave of the previous
-- year expiring on 31 March; the leave carried into the first year is set by hand.
INSERT INTO VacationLimit (userID, vacationYear, annualLeave, carriedLeave, vacationExpiry)
SELECT userID, 1900, 30, 0, '19000331' FROM [User] WHERE userID > 0
INSERT INTO VacationLimit (userID, vacationYear, annualLeave, carriedLeave, carriedLeaveIsModified)
SELECT userID, YEAR(GETDATE()), 30, userID % 3 + 2, 1 FROM [User] WHERE userID > 0
GO

-- Leaders: all rights of the administration pages; the assistant may create applications.
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (1, 'UM_ADM_USERS')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (1, 'UM_ADM_GLOBALSETTINGS')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (1, 'UM_ADM_CALENDAR_ENTRY_TYPES')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (1, 'UM_ADM_DATELISTS')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (1, 'UM_REPORTS')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (1, 'UM_ORG_SHOW_ALL_ORG_ON')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (2, 'UM_REPORTS')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (4, 'UM_REPORTS')
INSERT INTO User_has_Authorisation (userID, authorisationID) VALUES (6, 'UM_TA_CAN_CREATE_APPLICATIONS')
-- The members of Development see their own unit.
INSERT INTO OrganisationalUnit_has_Authorisation (organisationalUnitID, unitUserLevelID, authorisationID) VALUES (3, 0, 'UM_OWN_ORGUNIT_VISIBLE')
GO

-- Region holidays: Germany with its state Bavaria, the holidays of the current year.
SET IDENTITY_INSERT DateList ON
INSERT INTO DateList (dateListID, dateListName, dateListTypeID, parentDatelistID) VALUES (1, 'Germany', 1, 0)
INSERT INTO DateList (dateListID, dateListName, dateListTypeID, parentDatelistID) VALUES (2, 'Bavaria', 1, 1)
INSERT INTO DateList (dateListID, dateListName, dateListTypeID, parentDatelistID, foreColor, backColor) VALUES (3, 'Trade fair', 2, 0, -16777216, -256)
SET IDENTITY_INSERT DateList OFF
GO

INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19000101'), 'New Year', 1)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19000501'), 'Labour Day', 1)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19001003'), 'Day of German Unity', 1)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19001225'), 'Christmas Day', 1)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19001226'), 'Boxing Day', 1)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19000106'), 'Epiphany', 2)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19001101'), 'All Saints'' Day', 2)
INSERT INTO CalendarDate (calendarDate, calendarDateName, dateListID, vacationSubtractionValue) VALUES (DATEADD(year, YEAR(GETDATE()) - 1900, '19000915'), 'Trade fair', 3, 0)
UPDATE CalendarDate SET vacationSubtractionValue = 0 WHERE dateListID IN (1, 2)
GO

UPDATE [User] SET holidayDateListID = 2 WHERE userID > 0
INSERT INTO User_has_DateList (userID, dateListID, isLeader) VALUES (2, 3, 1)
INSERT INTO User_has_DateList (userID, dateListID) VALUES (3, 3)
INSERT INTO OrganisationalUnit_has_DateList (organisationalUnitID, dateListID) VALUES (0, 3)
UPDATE GlobalParameter SET value = '2' WHERE parameter = 'DEFAULT_EMPLOYEE_REGION'
GO

-- Entries of the current year (types: 1 vacation, 2 sickness, 3 special leave, 4 overtime made,
-- 5 overtime taken, 7 business trip, 8 training); each gets the changes that lead to its status.
SET IDENTITY_INSERT CalendarEntry ON
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (1, 3, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000210'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000214 23:59:59'), 2, 'Skiing', 5)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (2, 5, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000804'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000815 23:59:59'), 6, 'Summer holiday', 10)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (3, 6, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000602'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000606 23:59:59'), 5, 'Family visit', 5)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (4, 2, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19001020'), DATEADD(year, YEAR(GETDATE()) - 1900, '19001024 23:59:59'), 3, 'Autumn holiday', 5)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (5, 4, 2, DATEADD(year, YEAR(GETDATE()) - 1900, '19000317'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000319 23:59:59'), NULL, NULL, 0)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (6, 1, 7, DATEADD(year, YEAR(GETDATE()) - 1900, '19000915'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000917 23:59:59'), 2, 'Trade fair', 0)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (7, 5, 8, DATEADD(year, YEAR(GETDATE()) - 1900, '19000505'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000506 23:59:59'), NULL, 'Training course', 0)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (8, 3, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19001208'), DATEADD(year, YEAR(GETDATE()) - 1900, '19001212 23:59:59'), 2, 'Christmas shopping', 5)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (9, 6, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000407'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000411 23:59:59'), 5, 'Easter', 5)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue, overTimeMinutes)
VALUES (10, 5, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000303 17:00:00'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000303 20:00:00'), NULL, 'Release', 3, 180)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue, overTimeMinutes)
VALUES (11, 5, 5, DATEADD(year, YEAR(GETDATE()) - 1900, '19000704'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000704 23:59:59'), 6, NULL, 8, 480)
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue, calendarEntryDayTimeID)
VALUES (12, 2, 3, DATEADD(year, YEAR(GETDATE()) - 1900, '19000523'), DATEADD(year, YEAR(GETDATE()) - 1900, '19000523 23:59:59'), 3, 'Moving house', 0.5, 'MORNING')
INSERT INTO CalendarEntry (calendarEntryID, userID, calendarEntryTypeID, entryStart, entryEnd, deputyID, caption, chargeValue)
VALUES (13, 4, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19001110'), DATEADD(year, YEAR(GETDATE()) - 1900, '19001114 23:59:59'), 5, 'City trip', 5)
SET IDENTITY_INSERT CalendarEntry OFF
GO

-- Status: 1 approved, 2 applied, 3 deputy approved, 4 disapproved, 5 approved (sickness),
-- 6 approved, 7 planned, 8 cancellation applied, 9 cancelled, 10 approved, 11 applied,
-- 12 partially approved, 13 created.
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (1, 3, DATEADD(year, YEAR(GETDATE()) - 1900, '19000105 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (1, 2, DATEADD(year, YEAR(GETDATE()) - 1900, '19000106 10:00:00'), 'APPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (2, 5, DATEADD(year, YEAR(GETDATE()) - 1900, '19000110 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (3, 6, DATEADD(year, YEAR(GETDATE()) - 1900, '19000112 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (3, 5, DATEADD(year, YEAR(GETDATE()) - 1900, '19000113 11:00:00'), 'DEPUTYAPPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (4, 2, DATEADD(year, YEAR(GETDATE()) - 1900, '19000115 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (4, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000116 14:00:00'), 'DISAPPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (5, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000317 08:00:00'), 'APPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (6, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000120 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (6, 0, DATEADD(year, YEAR(GETDATE()) - 1900, '19000121 09:00:00'), 'APPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (7, 5, DATEADD(year, YEAR(GETDATE()) - 1900, '19000122 09:00:00'), 'PLAN')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (8, 3, DATEADD(year, YEAR(GETDATE()) - 1900, '19000125 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (8, 2, DATEADD(year, YEAR(GETDATE()) - 1900, '19000126 09:00:00'), 'APPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (8, 3, DATEADD(year, YEAR(GETDATE()) - 1900, '19000201 09:00:00'), 'CANCELAPPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (9, 6, DATEADD(year, YEAR(GETDATE()) - 1900, '19000127 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (9, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000128 09:00:00'), 'APPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (9, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000203 09:00:00'), 'CANCELATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (10, 5, DATEADD(year, YEAR(GETDATE()) - 1900, '19000304 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (10, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000305 09:00:00'), 'APPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (11, 5, DATEADD(year, YEAR(GETDATE()) - 1900, '19000310 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (12, 2, DATEADD(year, YEAR(GETDATE()) - 1900, '19000402 09:00:00'), 'APPLICATION')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (12, 3, DATEADD(year, YEAR(GETDATE()) - 1900, '19000403 09:00:00'), 'DEPUTYAPPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (12, 1, DATEADD(year, YEAR(GETDATE()) - 1900, '19000404 09:00:00'), 'PARTIALAPPROVAL')
INSERT INTO CalendarEntryChange (calendarEntryID, changerUserID, changeDateTime, calendarEntryChangeTypeID) VALUES (13, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000405 09:00:00'), 'CREATE')
GO

-- What the approved and applied entries charge.
INSERT INTO Calculation (calendarEntryID, userID, calendarEntryTypeID, calendarEntryChangeTypeID, dayDate, dayMultiplier, dayMultiplierNeu)
SELECT ce.calendarEntryID, ce.userID, ce.calendarEntryTypeID, 'APPROVAL', ce.entryStart, ce.chargeValue, ce.chargeValue
FROM CalendarEntry ce WHERE ce.calendarEntryID IN (1, 10, 12)
INSERT INTO Calculation (calendarEntryID, userID, calendarEntryTypeID, calendarEntryChangeTypeID, dayDate, dayMultiplier, dayMultiplierNeu)
SELECT ce.calendarEntryID, ce.userID, ce.calendarEntryTypeID, 'APPLICATION', ce.entryStart, ce.chargeValue, ce.chargeValue
FROM CalendarEntry ce WHERE ce.calendarEntryID IN (2, 11)
GO

INSERT INTO Message (senderID, recipientID, createDate, subject, body, calendarEntryID)
VALUES (5, 4, DATEADD(year, YEAR(GETDATE()) - 1900, '19000110 09:00:00'), 'Application: Summer holiday', 'Laura Weber applies for vacation.', 2)
INSERT INTO Message (senderID, recipientID, createDate, subject, body, readDate, calendarEntryID)
VALUES (2, 3, DATEADD(year, YEAR(GETDATE()) - 1900, '19000106 10:00:00'), 'Approved: Skiing', 'Your vacation has been approved.', DATEADD(year, YEAR(GETDATE()) - 1900, '19000106 12:00:00'), 1)
GO

INSERT INTO SkillCategory (skillCategory) VALUES ('Languages')
INSERT INTO Skill (skill, skillCategoryID, minAvailable) VALUES ('English', 1, 1)
INSERT INTO Skill (skill, skillCategoryID, minAvailable) VALUES ('French', 1, 0)
INSERT INTO User_has_Skill (userID, skillID, knowledge) VALUES (2, 1, 3)
INSERT INTO User_has_Skill (userID, skillID, knowledge) VALUES (3, 1, 2)
INSERT INTO User_has_Skill (userID, skillID, knowledge) VALUES (3, 2, 2)
GO

-- Time tracking: a customer with a project for the developers.
INSERT INTO TimeKunde (bezeichnung) VALUES ('Demo customer')
INSERT INTO TimeTableProject (timeTableProjectID, timeTableProject, timeTableProject_DE) VALUES (1, 'Website', 'Webseite')
INSERT INTO Time_Kunde_Projekt (kundeId, projektId) VALUES (1, 1)
INSERT INTO Time_Projekt_User (projektId, userId) VALUES (1, 4)
INSERT INTO Time_Projekt_User (projektId, userId) VALUES (1, 5)
INSERT INTO Time_Projekt_User (projektId, userId) VALUES (1, 6)
GO
