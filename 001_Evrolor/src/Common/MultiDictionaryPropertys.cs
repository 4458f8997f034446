/*
 * Three members with implicit values: Key 0, Value1 1, Value2 2.
 */
namespace Evrolor.Common
{
    public enum MultiDictionaryPropertys
    {
        Key,
        Value1,
        Value2
    }
}
