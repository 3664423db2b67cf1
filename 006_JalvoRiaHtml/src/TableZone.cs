/*
 * Names sixteen table zones: all, three columns, three rows, and their nine intersections; all is
 * value 0.
 */
namespace JalvoRia.Html
{
    public enum TableZone
    {
        all,

        left,
        center,
        right,

        top,
        middle,
        bottom,

        top_left,
        top_center,
        top_right,

        middle_left,
        middle_center,
        middle_right,

        bottom_left,
        bottom_center,
        bottom_right
    }
}
