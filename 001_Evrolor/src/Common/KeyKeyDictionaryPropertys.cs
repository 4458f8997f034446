/*
 * Three members with implicit values: Key1Key2 0, Key2Key1 1, Value 2.
 */
namespace Evrolor.Common
{
    public enum KeyKeyDictionaryPropertys
    {
        Key1Key2,
        Key2Key1,
        Value,
    }
}
