// Stand-in for GrapeCity.Win.Editors.GcShortcut (InputMan's shortcut-key component). The program only
// places it on forms; it holds no shortcuts here.
using System.ComponentModel;

namespace GrapeCity.Win.Editors
{
    /// <summary>Shortcut-key component placed on a form's container.</summary>
    public class GcShortcut : Component
    {
        public GcShortcut() { }
        public GcShortcut(IContainer container) { container?.Add(this); }
    }
}
