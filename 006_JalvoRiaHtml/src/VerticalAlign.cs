/*
 * Four vertical alignments; baseline is value 0 and so the default.
 */
namespace JalvoRia.Html
{
    public enum VerticalAlign
    {
        baseline,
        top,
        middle,
        bottom
    }
}
