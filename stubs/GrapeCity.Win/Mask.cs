// Stand-in for GrapeCity InputMan's (v4) GrapeCity.Win.Input.Mask control, the base class of 033's Postal.
// It is the same masked box as GrapeCity.Win.Input.Interop.Mask.
namespace GrapeCity.Win.Input
{
    /// <summary>Masked input box (Format.Pattern, Value, ValueIsFull, ValueChanged).</summary>
    public class Mask : Interop.Mask
    {
    }
}
