/*
 * Reads and writes three groups of data through the class's Query, Scalar and Execute helpers,
 * whose positional arguments fill @p0, @p1 and so on: user-defined fields of calendar entry types,
 * user attributes with their predefined values and each user's values, and skills with their
 * categories and each user's knowledge. The store methods for fields, custom attributes, skills
 * and categories insert a row when the object's ID marks it as new, write the generated ID back
 * into the object, and otherwise update the row. Deletes also remove the dependent rows that refer
 * to the deleted ID. ReadAttributes and ReadSkills turn the rows of a caller's query into list
 * objects, and the German flag picks which language column supplies labels.
 */
using System;
using System.Collections.Generic;
using System.Data;
using EvroLor.UserManagement;
using EvroLor.Utils;

namespace EvroLor.AbsenceManagement
{
    /// <summary>
    /// The user-defined fields of entry types, the employees' attributes (predefined ones are
    /// locked) and their skills.
    /// </summary>
    public partial class AbsenceManager
    {
        #region Custom fields

        /// <summary>
        /// Answers the fields of one entry type as CustomField objects, mapped column by column
        /// from CalendarEntryUserField.
        /// </summary>
        public CustomFieldList GetUserDefinedFields(CalendarEntryType type)
        {
            CustomFieldList fields = new CustomFieldList();
            // Ordering by calendarEntryUserFieldID keeps the list order the same from one call to
            // the next.
            foreach (DataRow row in Query("SELECT * FROM CalendarEntryUserField WHERE calendarEntryTypeID = @p0 ORDER BY calendarEntryUserFieldID", type.ID).Rows)
                fields.Add(new CustomField
                {
                    ID = Convert.ToInt32(row["calendarEntryUserFieldID"]),
                    CalendarEntryTypeID = Convert.ToInt32(row["calendarEntryTypeID"]),
                    Name = Text(row["fieldName"]),
                    IsMandatory = Flag(row["mandatory"]),
                    UDFClass = Text(row["fieldClass"]),
                    ListOfValues = Text(row["listData"])
                });
            return fields;
        }

        /// <summary>
        /// Stores a new field (ID 0) or changes one.
        /// </summary>
        public bool SetCustomField(CustomField field)
        {
            // Both statements share this array, so each value keeps its @p number: @p0 is the ID
            // and @p2 is always the name. The INSERT passes @p0 without using it.
            object[] values = { field.ID, field.CalendarEntryTypeID, field.Name, field.IsMandatory, field.UDFClass, field.ListOfValues };
            if (field.ID == 0)
            {
                // SCOPE_IDENTITY in the same batch yields the new row's ID. Storing it in field
                // makes a second call with the same object update that row instead of inserting a
                // copy.
                field.ID = Convert.ToInt32(Scalar("INSERT INTO CalendarEntryUserField (calendarEntryTypeID, fieldName, mandatory, fieldClass, listData) " +
                                                  "VALUES (@p1, @p2, @p3, @p4, @p5); SELECT CAST(SCOPE_IDENTITY() AS int)", values));
                return true;
            }
            // False when no row has this ID; nothing is inserted in that case.
            return Execute("UPDATE CalendarEntryUserField SET calendarEntryTypeID = @p1, fieldName = @p2, mandatory = @p3, fieldClass = @p4, listData = @p5 " +
                           "WHERE calendarEntryUserFieldID = @p0", values) > 0;
        }

        /// <summary>
        /// Deletes the field with the values entries hold for it.
        /// </summary>
        public bool DeleteCustomFields(CustomField field)
        {
            // The value rows go first so none are left pointing at a field ID that no longer
            // exists. The result reflects only the deletion of the field row.
            Execute("DELETE FROM CalendarEntryUserFieldValue WHERE calendarEntryUserFieldID = @p0", field.ID);
            return Execute("DELETE FROM CalendarEntryUserField WHERE calendarEntryUserFieldID = @p0", field.ID) > 0;
        }

        public string GetUserDefinedFieldValue(CalendarEntry entry, CustomField field)
        {
            // Reads one entry's value for one field, keyed by both IDs.
            return Text(Scalar("SELECT fieldValue FROM CalendarEntryUserFieldValue WHERE calendarEntryID = @p0 AND calendarEntryUserFieldID = @p1", entry.ID, field.ID));
        }

        #endregion

        #region Attributes

        /// <summary>
        /// The predefined (locked) or the custom attributes, with their possible values.
        /// </summary>
        public UserAttributeList GetAttributeList(bool locked)
        {
            // NULL AS value gives this query the same columns as GetUserAttributes, so
            // ReadAttributes can read row["value"] for both.
            return ReadAttributes("SELECT a.*, NULL AS value FROM UserAttribute a WHERE a.locked = @p0 ORDER BY a.sortOrder, a.userAttributeID", locked);
        }

        /// <summary>
        /// The locked or custom attributes with the user's values.
        /// </summary>
        public UserAttributeList GetUserAttributes(User user, bool locked)
        {
            // The user test sits in the ON clause so the LEFT JOIN keeps every attribute,
            // including those the user has no value for. @p0 is the locked flag and @p1 the user
            // ID.
            return ReadAttributes("SELECT a.*, v.value FROM UserAttribute a LEFT JOIN User_has_UserAttribute v ON v.userAttributeID = a.userAttributeID AND v.userID = @p1 " +
                                  "WHERE a.locked = @p0 ORDER BY a.sortOrder, a.userAttributeID", locked, user.ID);
        }

        public bool SetUserAttribute(User user, UserAttribute attribute)
        {
            // Tries an update first and inserts only when no row matched. The method answers true
            // either way.
            if (Execute("UPDATE User_has_UserAttribute SET value = @p2 WHERE userID = @p0 AND userAttributeID = @p1", user.ID, attribute.ID, attribute.Value) == 0)
                Execute("INSERT INTO User_has_UserAttribute (userID, userAttributeID, value) VALUES (@p0, @p1, @p2)", user.ID, attribute.ID, attribute.Value);
            return true;
        }

        public bool SetUserAttributeByName(User user, string attributeName, string value)
        {
            // When no attribute has this name, id is null and false is returned without writing.
            // The name is also passed as the label because SetUserAttribute writes only the ID and
            // the value.
            object id = Scalar("SELECT userAttributeID FROM UserAttribute WHERE userAttributeName = @p0", attributeName);
            return id != null && SetUserAttribute(user, new UserAttribute(Convert.ToInt32(id), attributeName, attributeName, value));
        }

        /// <summary>
        /// Stores a custom attribute (a new one when its ID is 0) with its possible values.
        /// </summary>
        public bool SetCustomAttribute(UserAttribute attribute)
        {
            // A null DataType is stored as "string".
            object[] values = { attribute.ID, attribute.Name, attribute.Label, attribute.DataType ?? "string", attribute.Visible };
            // A new attribute gets its label in both language columns and is stored unlocked. An
            // update writes only the current language's label, and its locked = 0 condition makes
            // it affect no row for predefined or missing attributes, so false comes back before
            // any possible values are touched.
            if (attribute.ID == 0)
                attribute.ID = Convert.ToInt32(Scalar("INSERT INTO UserAttribute (userAttributeName, userAttribute, userAttribute_DE, dataType, locked, visible, sortOrder) " +
                                                      "VALUES (@p1, @p2, @p2, @p3, 0, @p4, 1000); SELECT CAST(SCOPE_IDENTITY() AS int)", values));
            else if (Execute("UPDATE UserAttribute SET userAttributeName = @p1, " + (German ? "userAttribute_DE" : "userAttribute") + " = @p2, dataType = @p3, visible = @p4 " +
                             "WHERE userAttributeID = @p0 AND locked = 0", values) == 0)
                return false;
            // A null list leaves the stored possible values as they are; an empty list deletes
            // them all. Otherwise they are replaced wholesale, and a missing translation falls
            // back to the value itself.
            if (attribute.PossibleValues != null)
            {
                Execute("DELETE FROM UserAttributePredefinedValue WHERE userAttributeID = @p0", attribute.ID);
                foreach (UserAttributePredefinedValue value in attribute.PossibleValues)
                    Execute("INSERT INTO UserAttributePredefinedValue (userAttributeID, value, translatedValue, translatedValue_DE) VALUES (@p0, @p1, @p2, @p2)",
                            attribute.ID, value.Value, value.TranslatedValue ?? value.Value);
            }
            return true;
        }

        /// <summary>
        /// Deletes a custom attribute with the users' values.
        /// </summary>
        public bool DeleteCustomAttribute(UserAttribute attribute)
        {
            // The locked = 0 condition refuses predefined attributes. Users' values and possible
            // values are removed only after the attribute row is really gone, so a refused delete
            // leaves them intact.
            if (Execute("DELETE FROM UserAttribute WHERE userAttributeID = @p0 AND locked = 0", attribute.ID) == 0)
                return false;
            Execute("DELETE FROM User_has_UserAttribute WHERE userAttributeID = @p0", attribute.ID);
            Execute("DELETE FROM UserAttributePredefinedValue WHERE userAttributeID = @p0", attribute.ID);
            return true;
        }

        /// <summary>
        /// Of a predefined attribute only the visibility changes.
        /// </summary>
        public void SetLockedAttribute(UserAttribute attribute)
        {
            // Only the visible column is written; name, label and type keep their stored values.
            Execute("UPDATE UserAttribute SET visible = @p1 WHERE userAttributeID = @p0", attribute.ID, attribute.Visible);
        }

        /// <summary>
        /// The SQL must return the UserAttribute columns plus a value column. All predefined values
        /// are loaded once per call and matched to each attribute in memory instead of by one query
        /// per attribute.
        /// </summary>
        private UserAttributeList ReadAttributes(string sql, params object[] args)
        {
            UserAttributeList attributes = new UserAttributeList();
            DataTable predefined = Query("SELECT * FROM UserAttributePredefinedValue ORDER BY value");
            foreach (DataRow row in Query(sql, args).Rows)
            {
                // The label comes from the German or the English column, depending on German.
                UserAttribute attribute = new UserAttribute(Convert.ToInt32(row["userAttributeID"]), Text(row["userAttributeName"]),
                                                            Text(row[German ? "userAttribute_DE" : "userAttribute"]), Text(row["value"]));
                attribute.DataType = Text(row["dataType"]);
                attribute.Locked = Flag(row["locked"]);
                attribute.Visible = Flag(row["visible"]);
                attribute.PossibleValues = new UserAttributePredefinedValueList();
                // The filter is built from the integer ID, for example "userAttributeID = 7".
                foreach (DataRow value in predefined.Select("userAttributeID = " + attribute.ID))
                    attribute.PossibleValues.Add(new UserAttributePredefinedValue
                    {
                        Value = Text(value["value"]),
                        TranslatedValue = Text(value[German ? "translatedValue_DE" : "translatedValue"])
                    });
                attributes.Add(attribute);
            }
            return attributes;
        }

        #endregion

        #region Skills

        public SkillList GetSkills()
        {
            // 0 AS knowledge supplies the column ReadSkills expects, so every Percent here is 0.
            // The LEFT JOIN keeps skills that have no matching category row.
            return ReadSkills("SELECT s.skillID, s.skill, s.enabled, s.minAvailable, s.skillCategoryID, c.skillCategory, 0 AS knowledge FROM Skill s " +
                              "LEFT JOIN SkillCategory c ON c.skillCategoryID = s.skillCategoryID ORDER BY s.skill");
        }

        /// <summary>
        /// Every skill with the user's knowledge of it as Percent (0 where he has none), as
        /// FormSetUser offers them to be set.
        /// </summary>
        public SkillList GetUserSkills(User user)
        {
            // ISNULL turns a missing User_has_Skill row into 0. With the user test in the ON
            // clause, every skill is listed.
            return ReadSkills("SELECT s.skillID, s.skill, s.enabled, s.minAvailable, s.skillCategoryID, c.skillCategory, ISNULL(h.knowledge, 0) AS knowledge FROM Skill s " +
                              "LEFT JOIN User_has_Skill h ON h.skillID = s.skillID AND h.userID = @p0 LEFT JOIN SkillCategory c ON c.skillCategoryID = s.skillCategoryID ORDER BY s.skill", user.ID);
        }

        public SkillCategoryList GetSkillCategories()
        {
            SkillCategoryList categories = new SkillCategoryList();
            // Columns are read by position: 0 is the ID and 1 the name.
            foreach (DataRow row in Query("SELECT skillCategoryID, skillCategory FROM SkillCategory ORDER BY skillCategory").Rows)
                categories.Add(new SkillCategory { ID = Convert.ToInt32(row[0]), Name = Text(row[1]) });
            return categories;
        }

        /// <summary>
        /// Stores the user's knowledge of the skill (Percent); 0 takes the skill from him.
        /// </summary>
        public bool SetUserSkill(AbsenceUser user, Skill skill)
        {
            // Deleting before inserting leaves at most one row per user and skill. A Percent of 0
            // or less leaves none. The method always answers true.
            Execute("DELETE FROM User_has_Skill WHERE userID = @p0 AND skillID = @p1", user.ID, skill.ID);
            if (skill.Percent > 0)
                Execute("INSERT INTO User_has_Skill (userID, skillID, knowledge) VALUES (@p0, @p1, @p2)", user.ID, skill.ID, skill.Percent);
            return true;
        }

        /// <summary>
        /// Stores a skill (a new one when its ID is 0); returns its ID.
        /// </summary>
        public int SetSkill(Skill skill)
        {
            // A null Category is stored as 0, the same value DeleteSkillCategory leaves behind.
            // Here any ID of 0 or below counts as new.
            object[] values = { skill.ID, skill.Name, skill.Category == null ? 0 : skill.Category.ID, skill.Active, skill.Availability };
            if (skill.ID <= 0)
                return skill.ID = Convert.ToInt32(Scalar("INSERT INTO Skill (skill, skillCategoryID, enabled, minAvailable) VALUES (@p1, @p2, @p3, @p4); " +
                                                         "SELECT CAST(SCOPE_IDENTITY() AS int)", values));
            // The number of affected rows is not checked; the ID is returned either way.
            Execute("UPDATE Skill SET skill = @p1, skillCategoryID = @p2, enabled = @p3, minAvailable = @p4 WHERE skillID = @p0", values);
            return skill.ID;
        }

        public int SetSkillCategory(SkillCategory category)
        {
            // Same pattern as SetSkill. The name is @p0 in the INSERT but @p1 in the UPDATE,
            // because the argument lists differ.
            if (category.ID <= 0)
                return category.ID = Convert.ToInt32(Scalar("INSERT INTO SkillCategory (skillCategory) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", category.Name));
            Execute("UPDATE SkillCategory SET skillCategory = @p1 WHERE skillCategoryID = @p0", category.ID, category.Name);
            return category.ID;
        }

        public void DeleteSkill(Skill skill)
        {
            // Users' knowledge rows are deleted before the skill row.
            Execute("DELETE FROM User_has_Skill WHERE skillID = @p0", skill.ID);
            Execute("DELETE FROM Skill WHERE skillID = @p0", skill.ID);
        }

        /// <summary>
        /// Deletes the category; its skills remain without one.
        /// </summary>
        public void DeleteSkillCategory(SkillCategory category)
        {
            // Skills are moved to category 0 before the category row goes, so none keep the
            // deleted ID; ReadSkills then gives them a category object with ID 0.
            Execute("UPDATE Skill SET skillCategoryID = 0 WHERE skillCategoryID = @p0", category.ID);
            Execute("DELETE FROM SkillCategory WHERE skillCategoryID = @p0", category.ID);
        }

        /// <summary>
        /// Who has the skill, with his knowledge.
        /// </summary>
        public Dictionary<User, int> GetSkillDistribution(Skill skill)
        {
            Dictionary<User, int> distribution = new Dictionary<User, int>();
            // Only holders whose user row has deleted = 0 are counted. Each row costs one
            // GetUserLight lookup.
            foreach (DataRow row in Query("SELECT userID, knowledge FROM User_has_Skill WHERE skillID = @p0 AND userID IN (SELECT userID FROM [User] WHERE deleted = 0)", skill.ID).Rows)
                distribution.Add(GetUserLight(Convert.ToUInt64(row[0])), Convert.ToInt32(row[1]));
            return distribution;
        }

        /// <summary>
        /// The SQL must return skillID, skill, enabled, minAvailable, knowledge, skillCategoryID
        /// and skillCategory. Each skill gets a SkillCategory object, even when it has no category.
        /// </summary>
        private SkillList ReadSkills(string sql, params object[] args)
        {
            SkillList skills = new SkillList();
            foreach (DataRow row in Query(sql, args).Rows)
                skills.Add(new Skill
                {
                    ID = Convert.ToInt32(row["skillID"]),
                    Name = Text(row["skill"]),
                    Active = Flag(row["enabled"]),
                    Availability = Convert.ToInt32(row["minAvailable"]),
                    Percent = Convert.ToInt32(row["knowledge"]),
                    Category = new SkillCategory { ID = Convert.ToInt32(row["skillCategoryID"]), Name = Text(row["skillCategory"]) }
                });
            return skills;
        }

        #endregion
    }
}
