/*
 * Lists ten border styles; none is value 0, so default(BorderStyle) is none.
 */
namespace JalvoRia.Html
{
    public enum BorderStyle
    {
        none,
        hidden,
        solid,
        DOUBLE,
        groove,
        ridge,
        inset,
        outset,
        dotted,
        dashed
    }
}
