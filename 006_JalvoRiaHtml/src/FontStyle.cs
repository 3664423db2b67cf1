/*
 * Lists three font styles; normal is value 0 and the default.
 */
namespace JalvoRia.Html
{
    public enum FontStyle
    {
        normal,
        italic,
        oblique
    }
}
