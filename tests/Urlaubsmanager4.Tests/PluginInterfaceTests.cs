/*
 * Checks, through a subclass that exposes PluginBase's protected TryParseValue, that a dictionary
 * value is converted to the runtime type of the object passed by ref.
 */
using System.Collections.Generic;
using PluginInterface;
using Xunit;

namespace Urlaubsmanager4.Tests
{
    public class PluginInterfaceTests
    {
        private class ProbePlugin : PluginBase
        {
            public bool Parse(Dictionary<string, string> values, string name, ref object obj) => TryParseValue(values, name, ref obj);
        }

        [Fact]
        public void TryParseValueConvertsToTheTypeOfTheGivenValueAndLeavesItOnFailure()
        {
            var plugin = new ProbePlugin();
            var values = new Dictionary<string, string> { { PluginConstants.PLUGIN_CFG_SETTINGS, "2026" }, { "Bad", "x" } };
            // The boxed int 0 sets the target type, so "2026" becomes int 2026. "x" cannot become
            // an int, so the call returns false and the 7 stays in place.
            object year = 0;
            Assert.True(plugin.Parse(values, PluginConstants.PLUGIN_CFG_SETTINGS, ref year));
            Assert.Equal(2026, year);
            object unchanged = 7;
            Assert.False(plugin.Parse(values, "Bad", ref unchanged));
            Assert.Equal(7, unchanged);
        }
    }
}
