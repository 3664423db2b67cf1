// Stands in for the component's message resources as 003's Creator reads them
// (JalvoRia.ExcelCreator.Properties.Resources): the same messages as XlsCreator's
// (stubs/JalvoRia/Xls/Resources.cs), one per ErrorNo.
namespace JalvoRia.ExcelCreator.Properties
{
	/// <summary>
	/// Every getter here returns the text of Xls.Properties.Resources, so this class has no
	/// ResourceManager or Culture of its own and its messages cannot differ from XlsCreator's. A
	/// .NET strongly typed Properties.Resources class instead looks each string up in its own
	/// resource set.
	/// </summary>
	internal static class Resources
	{
		internal static string Action { get { return Xls.Properties.Resources.Action; } }
		internal static string Attr { get { return Xls.Properties.Resources.Attr; } }
		internal static string BreakCount { get { return Xls.Properties.Resources.BreakCount; } }
		internal static string CannotOpen { get { return Xls.Properties.Resources.CannotOpen; } }
		internal static string Clear { get { return Xls.Properties.Resources.Clear; } }
		internal static string ComboFile { get { return Xls.Properties.Resources.ComboFile; } }
		internal static string Copy { get { return Xls.Properties.Resources.Copy; } }
		internal static string Create { get { return Xls.Properties.Resources.Create; } }
		internal static string DataKind { get { return Xls.Properties.Resources.DataKind; } }
		internal static string Delete { get { return Xls.Properties.Resources.Delete; } }
		internal static string Document { get { return Xls.Properties.Resources.Document; } }
		internal static string DupOpen { get { return Xls.Properties.Resources.DupOpen; } }
		internal static string EmbedFile { get { return Xls.Properties.Resources.EmbedFile; } }
		internal static string EndOfData { get { return Xls.Properties.Resources.EndOfData; } }
		internal static string ErrorValue { get { return Xls.Properties.Resources.ErrorValue; } }
		internal static string FileHandle { get { return Xls.Properties.Resources.FileHandle; } }
		internal static string Function { get { return Xls.Properties.Resources.Function; } }
		internal static string Insert { get { return Xls.Properties.Resources.Insert; } }
		internal static string Internal { get { return Xls.Properties.Resources.Internal; } }
		internal static string InternalMemory { get { return Xls.Properties.Resources.InternalMemory; } }
		internal static string InvalidFileName { get { return Xls.Properties.Resources.InvalidFileName; } }
		internal static string Length { get { return Xls.Properties.Resources.Length; } }
		internal static string Locate { get { return Xls.Properties.Resources.Locate; } }
		internal static string MaxFileName { get { return Xls.Properties.Resources.MaxFileName; } }
		internal static string Memory { get { return Xls.Properties.Resources.Memory; } }
		internal static string Mutex { get { return Xls.Properties.Resources.Mutex; } }
		internal static string NoData { get { return Xls.Properties.Resources.NoData; } }
		internal static string NotOpen { get { return Xls.Properties.Resources.NotOpen; } }
		internal static string NotSheet { get { return Xls.Properties.Resources.NotSheet; } }
		internal static string NotVariable { get { return Xls.Properties.Resources.NotVariable; } }
		internal static string Param { get { return Xls.Properties.Resources.Param; } }
		internal static string Paste { get { return Xls.Properties.Resources.Paste; } }
		internal static string Protect { get { return Xls.Properties.Resources.Protect; } }
		internal static string SaveAbort { get { return Xls.Properties.Resources.SaveAbort; } }
		internal static string SaveDelete { get { return Xls.Properties.Resources.SaveDelete; } }
		internal static string SaveStream { get { return Xls.Properties.Resources.SaveStream; } }
		internal static string SheetNo { get { return Xls.Properties.Resources.SheetNo; } }
		internal static string Stream { get { return Xls.Properties.Resources.Stream; } }
		internal static string TempCreate { get { return Xls.Properties.Resources.TempCreate; } }
		internal static string TempOpen { get { return Xls.Properties.Resources.TempOpen; } }
		internal static string VarPoint { get { return Xls.Properties.Resources.VarPoint; } }
		internal static string Version { get { return Xls.Properties.Resources.Version; } }
		internal static string Write { get { return Xls.Properties.Resources.Write; } }
	}
}
