/*
 * Two font variants: normal (value 0) and small_caps (value 1).
 */
namespace JalvoRia.Html
{
    public enum FontVariant
    {
        normal,
        small_caps
    }
}
