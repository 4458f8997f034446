/*
 * Defines three small enums, with the user attributes carrying DescriptionAttribute texts that
 * code reads through reflection.
 */
using System.ComponentModel;

namespace Evrolor.Common
{
    #region Category Software

    public enum PredefinedUserAttribute
    {
        [Description("Email")]
        EmailAttribute,
        /// <summary>
        /// The Description texts hold spaces and differ from member names, such as "Personal
        /// number".
        /// </summary>
        [Description("Personal number")]
        PersonalNumberAttribute,
        [Description("Gender")]
        GenderAttribute        
    }

    /// <summary>
    /// NodeTypeSkill
    /// </summary>
    public enum NodeTypeSkill
    {
        Skill = 0,
        SkillCategory = 1,
        Root = 2
    }

    #endregion

    public enum Predifined
    {
        NoPredifined = 0,
        YesPredifined = 1
    }
}
