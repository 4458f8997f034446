using System;

namespace EvroLor.AbsenceManagement
{
    public static class AbsenceManagementUtil
    {
        /// <summary>
        /// 1 January of the year, 0:00.
        /// </summary>
        public static DateTime StartOfYear(int year)
        {
            return new DateTime(year, 1, 1);
        }

        /// <summary>
        /// The last moment of 31 December of the year.
        /// </summary>
        public static DateTime EndOfYear(int year)
        {
            return new DateTime(year, 12, 31, 23, 59, 59);
        }
    }
}
