/*
 * Lists nine background positions as row-column pairs, top_left (0) through bottom_right (8).
 */
namespace JalvoRia.Html
{
    public enum BackgroundPosition
    {
        top_left,
        top_center,
        top_right,

        center_left,
        center_center,
        center_right,

        bottom_left,
        bottom_center,
        bottom_right
    }
}
