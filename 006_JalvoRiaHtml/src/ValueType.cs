/*
 * Seven value kinds, numbered from literal (value 0) through auto (value 6).
 */
namespace JalvoRia.Html
{
    public enum ValueType
    {
        literal,
        text,
        textarea,
        number,
        date,
        select,
        auto
    }
}
