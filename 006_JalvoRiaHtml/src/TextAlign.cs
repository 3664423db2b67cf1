/*
 * Four horizontal text alignments; left is value 0 and so the default.
 */
namespace JalvoRia.Html
{
    public enum TextAlign
    {
        left,
        center,
        right,
        justify
    }
}
