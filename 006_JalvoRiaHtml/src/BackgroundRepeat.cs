/*
 * Lists four background repeat modes; repeat is value 0, the default.
 */
namespace JalvoRia.Html
{
    public enum BackgroundRepeat
    {
        repeat,
        repeat_x,
        repeat_y,
        no_repeat
    }
}
