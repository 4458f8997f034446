namespace Evrolor.Common
{
    /// <summary>
    /// User settings read by name: the member name is the key in UserSetting.
    /// </summary>
    public enum UserSettingsEnum
    {
        APP_VERSION,
        LAST_LOGIN,
        LAST_USERIP,
        LAST_USERHOSTNAME
    }
}
