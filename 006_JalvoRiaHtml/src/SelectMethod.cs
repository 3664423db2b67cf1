/*
 * Names five selection kinds; zone is value 0, so it is the default.
 */
namespace JalvoRia.Html
{
    public enum SelectMethod
    {
        zone,
        colGroup,
        col,
        row,
        cell
    }
}
