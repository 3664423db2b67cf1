// Stands in for the design-time parts of JalvoRia.ExcelCreator.Design that 004's CodeDesigner names and no
// folder holds: Designer (the settings a code design is generated from; any change marks it modified) and
// CodeDesignEditor (the property-grid editor that would open the designer form: a plain stand-in without a
// dialog, since design-time editing is no job of the program).
using System.ComponentModel;
using System.Data;
using System.Drawing.Design;

namespace JalvoRia.ExcelCreator.Design
{
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class Designer
	{
		private DataSet dataSource;
		private string dataSetName = "", componentName = "", counterName = "", keyword = "", fileName = "", openFileName = "", templateName = "", embedVariableName = "";
		private Language language;
		private OpenType openType;
		private Version version;
		private int sheetCount = 1;
		private bool closeBook = true;

		/// <summary>前回読まれてから設定が変わった</summary>
		[Browsable(false)]
		public bool Modify { get; set; }

		private T Set<T>(T value) { Modify = true; return value; }

		public DataSet DataSource { get { return dataSource; } set { dataSource = Set(value); } }
		public string DataSetName { get { return dataSetName; } set { dataSetName = Set(value); } }
		public string ComponentName { get { return componentName; } set { componentName = Set(value); } }
		public string CounterName { get { return counterName; } set { counterName = Set(value); } }
		public string Keyword { get { return keyword; } set { keyword = Set(value); } }
		public string FileName { get { return fileName; } set { fileName = Set(value); } }
		public string OpenFileName { get { return openFileName; } set { openFileName = Set(value); } }
		public string TemplateName { get { return templateName; } set { templateName = Set(value); } }
		public string EmbedVariableName { get { return embedVariableName; } set { embedVariableName = Set(value); } }
		public Language Language { get { return language; } set { language = Set(value); } }
		public OpenType OpenType { get { return openType; } set { openType = Set(value); } }
		public Version Version { get { return version; } set { version = Set(value); } }
		public int SheetCount { get { return sheetCount; } set { sheetCount = Set(value); } }
		public bool CloseBook { get { return closeBook; } set { closeBook = Set(value); } }
	}

	/// <summary>Designer を編集するエディター（ダイアログなし）</summary>
	public class CodeDesignEditor : UITypeEditor
	{
		public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) { return UITypeEditorEditStyle.None; }
	}
}
