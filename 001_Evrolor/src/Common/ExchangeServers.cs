/*
 * Two server versions, 0 and 1, each with a Description equal to its member name.
 */
using System.ComponentModel;

namespace Evrolor.Common
{
    public enum ExchangeServers
    {
        [Description("Exchange2007_SP1")]
        Exchange2007_SP1 = 0,
        [Description("Exchange2010_SP2")]
        Exchange2010_SP2 = 1
    }
}
