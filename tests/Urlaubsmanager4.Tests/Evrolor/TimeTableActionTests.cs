/*
 * Checks the classification helpers of time table actions and issues. Each action state counts as
 * exactly one of pending, executed or deleted. A pending action displays who started it and when,
 * while a decided one displays its decider. Issue codes map to levels by numeric band, the same
 * way for entry issues and for day issues.
 */
using System;
using Evrolor.Zeiterfassung.Data;
using Xunit;

namespace Urlaubsmanager4.Tests.Evrolor
{
    public class TimeTableActionTests
    {
        /// <summary>
        /// The waiting states, including both approvals, count as pending; the rejected and
        /// cancelled states count as deleted.
        /// </summary>
        [Theory]
        [InlineData(TimeTableActionStates.Pending, true, false, false)]
        [InlineData(TimeTableActionStates.ApprovedAL, true, false, false)]
        [InlineData(TimeTableActionStates.ApprovedHR, true, false, false)]
        [InlineData(TimeTableActionStates.Executed, false, true, false)]
        [InlineData(TimeTableActionStates.Rejected, false, false, true)]
        [InlineData(TimeTableActionStates.CancelledByRequester, false, false, true)]
        public void EachStateCountsAsPendingExecutedOrDeleted(TimeTableActionStates state, bool pending, bool executed, bool deleted)
        {
            Assert.Equal(pending, state.IsCountedAsPending());
            Assert.Equal(executed, state.IsCountedAsExecuted());
            Assert.Equal(deleted, state.IsCountedAsDeleted());
        }

        [Fact]
        public void APendingActionShowsItsInitiatorAndADecidedOneItsDecider()
        {
            var initiated = new DateTimeOffset(2020, 1, 6, 8, 0, 0, TimeSpan.Zero);
            var action = new TimeTableAction
            {
                ActionState = TimeTableActionStates.Pending,
                ActionInitiatedUserID = 3,
                ActionInitiatedTimeStamp = initiated,
                ActionDecidedUserID = 9,
            };
            Assert.Equal(3, action.DisplayUserID);
            Assert.Equal(initiated, action.DisplayDateTime);

            action.ActionState = TimeTableActionStates.Rejected;
            Assert.Equal(9, action.DisplayUserID);
            // Once decided, the display date is no longer the initiation time; no decision time
            // was set, so it is null.
            Assert.Null(action.DisplayDateTime);
        }

        /// <summary>
        /// The rows sit on band edges: 500 is still a warning while 501 is a system error, 100 is
        /// None while 101 is information, and 0 is Other.
        /// </summary>
        [Theory]
        [InlineData(501, IssueLevel.SystemError)]
        [InlineData(500, IssueLevel.SystemWarning)]
        [InlineData(301, IssueLevel.BusinessError)]
        [InlineData(201, IssueLevel.BusinessWarning)]
        [InlineData(101, IssueLevel.Information)]
        [InlineData(100, IssueLevel.None)]
        [InlineData(0, IssueLevel.Other)]
        public void IssuesOfEntriesAndDaysGetTheLevelOfTheirBand(int value, IssueLevel level)
        {
            Assert.Equal(level, ((TimeTableIssue)value).GetIssueLevel());
            Assert.Equal(level, ((TimeTableDayIssue)value).GetIssueLevel());
        }
    }
}
