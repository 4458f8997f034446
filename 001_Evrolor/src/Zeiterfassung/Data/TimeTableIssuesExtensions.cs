/*
 * Maps an issue enum to a severity by the band its numeric value falls in. Both methods use the
 * same bands for their two enum types: above 500 SystemError, 401 to 500 SystemWarning, 301 to 400
 * BusinessError, 201 to 300 BusinessWarning, 101 to 200 Information, 1 to 100 None, zero or below
 * Other.
 */
using System.Diagnostics.CodeAnalysis;

namespace Evrolor.Zeiterfassung.Data
{
    public static class TimeTableIssuesExtensions
    {
        public static IssueLevel GetIssueLevel(this TimeTableIssue issue)
        {
            int issueValue = (int)issue;

            // The bounds are exclusive, so a value of exactly 300 gives BusinessWarning and 301
            // gives BusinessError.
            if (issueValue > 500)
                return IssueLevel.SystemError;
            else if (issueValue > 400)
                return IssueLevel.SystemWarning;
            else if (issueValue > 300)
                return IssueLevel.BusinessError;
            else if (issueValue > 200)
                return IssueLevel.BusinessWarning;
            else if (issueValue > 100)
                return IssueLevel.Information;
            else if (issueValue > 0)
                return IssueLevel.None;
            else
                return IssueLevel.Other;
        }
    }

    public static class TimeTableDayIssuesExtensions
    {
        public static IssueLevel GetIssueLevel(this TimeTableDayIssue issue)
        {
            int issueValue = (int)issue;

            if (issueValue > 500)
                return IssueLevel.SystemError;
            else if (issueValue > 400)
                return IssueLevel.SystemWarning;
            else if (issueValue > 300)
                return IssueLevel.BusinessError;
            else if (issueValue > 200)
                return IssueLevel.BusinessWarning;
            else if (issueValue > 100)
                return IssueLevel.Information;
            else if (issueValue > 0)
                return IssueLevel.None;
            else
                return IssueLevel.Other;
        }
    }
}
