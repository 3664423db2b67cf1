/*
 * Two font weights: normal (value 0) and bold (value 1).
 */
namespace JalvoRia.Html
{
    public enum FontWeight
    {
        normal,
        bold
    }
}
