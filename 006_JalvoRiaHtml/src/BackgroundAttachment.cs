/*
 * Names two background attachment modes; SCROLL is value 0, the default.
 */
namespace JalvoRia.Html
{
    public enum BackgroundAttachment
    {
        SCROLL,
        FIXED
    }
}
