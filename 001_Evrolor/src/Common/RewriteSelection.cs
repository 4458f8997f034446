namespace Evrolor.Common
{
    /// <summary>
    /// Selection of rewrite staffing table for TimeTable.
    /// </summary>
    public enum RewriteSelection
    {
        /// <summary>
        /// None is 0, so it is the default value, and it precedes the choices that perform a
        /// rewrite.
        /// </summary>
        None,
        Future,
        FromDate,
        All
    }
}
