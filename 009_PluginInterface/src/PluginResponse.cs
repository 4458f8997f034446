#region Imports
using System.Linq;
#endregion
namespace PluginInterface
{
    /// <summary>
    /// Represents the response from a plugin that has been invoked using a PluginRequest.
    /// </summary>
    public class PluginResponse
    {
        private PluginResponseType _ResponseType;
        /// <summary>
        /// Null unless the plugin sets it; callers should not rely on a message being present, even
        /// for Fail.
        /// </summary>
        private string _Message;
        /// <summary>
        /// Whoever reads this needs to know the type the plugin put here, since it is returned as a
        /// plain object, and it is null when the plugin sets nothing.
        /// </summary>
        private object _ReturnValue;

        /// <summary>
        /// The response type of the response from the plugin, i.e. OK, Info, Fail or Cancelled
        /// </summary>
        public PluginResponseType ResponseType
        {
            get
            {
                {
                    return _ResponseType;
                }
            }
            set
            {
                {
                    _ResponseType = value;
                }
            }
        }

        /// <summary>
        /// Any message that needs to follow the the above response i.e., an error that occurred
        /// </summary>
        public string Message
        {
            get
            {
                {
                    return _Message;
                }
            }
            set
            {
                {
                    _Message = value;
                }
            }
        }

        /// <summary>
        /// A optional return value or object from a plugin.
        /// </summary>
        public object ReturnValue
        {
            get
            {
                {
                    return _ReturnValue;
                }
            }
            set
            {
                _ReturnValue = value;
            }
        }
    }
}
