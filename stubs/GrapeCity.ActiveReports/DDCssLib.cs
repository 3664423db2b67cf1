// Stand-in for DDCssLib.StyleSheetRule (the CSS rule class shipped with ActiveReports) and the report's
// StyleSheet collection: a named rule of CSS text, optionally based on a parent rule.
using System.Collections.Generic;

namespace DDCssLib
{
    /// <summary>A named style rule ("font-size: 16pt; font-weight: bold", "Heading1", "Normal").</summary>
    public class StyleSheetRule
    {
        public StyleSheetRule(string cssText, string name) : this(cssText, name, null) { }
        public StyleSheetRule(string cssText, string name, string parentName) { CssText = cssText; Name = name; ParentName = parentName; }
        public string CssText { get; set; }
        public string Name { get; set; }
        public string ParentName { get; set; }
    }
}

namespace GrapeCity.ActiveReports
{
    /// <summary>The report's style rules; "Normal" gives the default font of its controls.</summary>
    public class StyleSheet : List<DDCssLib.StyleSheetRule>
    {
        /// <summary>The rule of that name, or null.</summary>
        public DDCssLib.StyleSheetRule this[string name] { get { return Find(r => r.Name == name); } }
    }
}
