// Stands in for the component's message resources (JalvoRia.ExcelCreator.Xls.Properties.Resources) that
// XlsCreator.ErrorMessage reads: one Japanese message per ErrorNo, written here from the codes' names.
using System.Globalization;

namespace JalvoRia.ExcelCreator.Xls.Properties
{
	internal static class Resources
	{
		/// <summary>
		/// Culture is stored, but no getter reads it, so every message is the fixed Japanese text
		/// whatever culture is set. A .NET strongly typed resource class instead passes Culture to
		/// its ResourceManager for each string.
		/// </summary>
		internal static CultureInfo Culture { get; set; }
		internal static string CannotOpen { get { return "ファイルを開けません。"; } }
		internal static string FileHandle { get { return "ファイルハンドルが不正です。"; } }
		internal static string NotOpen { get { return "ブックが開かれていません。"; } }
		internal static string SheetNo { get { return "シート番号が不正です。"; } }
		internal static string Write { get { return "書き込みに失敗しました。"; } }
		internal static string Action { get { return "操作が不正です。"; } }
		internal static string DataKind { get { return "データの種類が不正です。"; } }
		internal static string ErrorValue { get { return "値が不正です。"; } }
		internal static string ComboFile { get { return "ファイルの組合せが不正です。"; } }
		internal static string Clear { get { return "クリアに失敗しました。"; } }
		internal static string Copy { get { return "コピーに失敗しました。"; } }
		internal static string Paste { get { return "貼り付けに失敗しました。"; } }
		internal static string Insert { get { return "挿入に失敗しました。"; } }
		internal static string Delete { get { return "削除に失敗しました。"; } }
		internal static string Length { get { return "長さが不正です。"; } }
		internal static string Locate { get { return "位置が不正です。"; } }
		internal static string Attr { get { return "属性が不正です。"; } }
		internal static string Param { get { return "パラメータが不正です。"; } }
		internal static string NoData { get { return "データがありません。"; } }
		internal static string EndOfData { get { return "データの終端です。"; } }
		internal static string VarPoint { get { return "変数の位置が不正です。"; } }
		internal static string BreakCount { get { return "改ページ数が上限を超えました。"; } }
		internal static string InternalMemory { get { return "内部メモリが不足しています。"; } }
		internal static string Memory { get { return "メモリが不足しています。"; } }
		internal static string Internal { get { return "内部エラーです。"; } }
		internal static string Function { get { return "関数が不正です。"; } }
		internal static string DupOpen { get { return "既に開かれています。"; } }
		internal static string NotSheet { get { return "シートがありません。"; } }
		internal static string SaveAbort { get { return "保存が中断されました。"; } }
		internal static string NotVariable { get { return "変数がありません。"; } }
		internal static string Version { get { return "バージョンが不正です。"; } }
		internal static string SaveStream { get { return "ストリームへの保存に失敗しました。"; } }
		internal static string SaveDelete { get { return "保存ファイルを削除できません。"; } }
		internal static string Create { get { return "作成に失敗しました。"; } }
		internal static string TempCreate { get { return "一時ファイルを作成できません。"; } }
		internal static string TempOpen { get { return "一時ファイルを開けません。"; } }
		internal static string Stream { get { return "ストリームが不正です。"; } }
		internal static string Protect { get { return "保護されています。"; } }
		internal static string Mutex { get { return "排他制御に失敗しました。"; } }
		internal static string MaxFileName { get { return "ファイル名が長すぎます。"; } }
		internal static string InvalidFileName { get { return "ファイル名が不正です。"; } }
		internal static string EmbedFile { get { return "埋め込みファイルが不正です。"; } }
		internal static string Document { get { return "ドキュメントを出力できません。"; } }
	}
}
