/*
 * Separates heading rows, value 0, from property rows, value 1.
 */
namespace Evrolor.Common
{
    public enum EntryPropertyRowTyp
    {
        HeadingRow= 0,
        PropertyRow =1
    }
}
