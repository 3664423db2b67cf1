// Stands in for the design-time type converters of JalvoRia.ExcelCreator.Design that 008's CellInfo model
// names in its [TypeConverter] attributes: plain expandable converters (property-grid display only).
using System.ComponentModel;

namespace JalvoRia.ExcelCreator.Design
{
	public class BorderInfoConverter : ExpandableObjectConverter { }
	public class BoxInfoConverter : ExpandableObjectConverter { }
	public class FontInfoConverter : ExpandableObjectConverter { }
	public class PatternInfoConverter : ExpandableObjectConverter { }
	public class RepeatInfoConverter : ExpandableObjectConverter { }
	public class CellValueConverter : ExpandableObjectConverter { }
}
