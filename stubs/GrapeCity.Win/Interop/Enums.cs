// Stand-in for the enums of GrapeCity InputMan (GrapeCity.Win.Input.Interop) that designer code sets.
// Only the members the program's designer code names exist.
namespace GrapeCity.Win.Input.Interop
{
    /// <summary>Horizontal text alignment.</summary>
    public enum AlignHorizontal { Default = 0, General = 0, Left = 1, Near = 1, Center = 2, Right = 3 }

    /// <summary>Vertical text alignment.</summary>
    public enum AlignVertical { Top = 0, Middle = 1, Center = 1, Bottom = 2 }

    /// <summary>How text that does not fit is shortened.</summary>
    public enum EllipsisMode { None = 0 }

    /// <summary>Style of the grid line drawn in an edit box.</summary>
    public enum LineStyle { None = 0, Default = 1 }

    /// <summary>How long lines wrap.</summary>
    public enum WrapMode { NoWrap = 0, None = 0, Character = 1, Char = 1, CharWrap = 1 }

    /// <summary>Where a drop-down button sits.</summary>
    public enum ButtonPosition { None = 0, Right = 1, RightNormal = 2, Inside = 3 }

    /// <summary>When a part of the control is shown.</summary>
    public enum Visibility { Automatic = 0, Auto = 0, Never = 1, NotShown = 1, Focused = 2, Inherit = 3 }

    /// <summary>When scroll bars are shown.</summary>
    public enum ScrollBarMode { Automatic = 0, Always = 1 }

    /// <summary>Sign the number box accepts (Plus/Positive: no negative values).</summary>
    public enum ValueSign { Both = 0, Plus = 1, Positive = 1, Minus = 2, Negative = 2 }

    /// <summary>What the clear key (Delete on the whole text) does to the value.</summary>
    public enum ClearAction { ClearValue = 0, KeepValue = 1 }

    /// <summary>Whether the left/right arrow keys leave the control at its ends.</summary>
    public enum ExitOnLeftRightKey { None = 0, Left = 1, Right = 2, Both = 3 }

    /// <summary>What is selected when the control gets focus.</summary>
    public enum HighlightText { None = 0, Field = 1, All = 2 }
}
