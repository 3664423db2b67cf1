// Stands in for the constant tables of the JalvoRia.Xls engine (XL_RECORD, BiffRecordType, XlsConst, the
// error codes, cell/result kinds …) that 010's files name and no folder holds. Record ids are the BIFF8 record
// numbers of the published Excel binary file format ([MS-XLS] 2.3); the error/result codes are this stand-in's
// own, chosen so that the comparisons written in 010 hold (0 = success, ReadHeader's 4 = "read a header").
using System;

namespace JalvoRia.Xls
{
	/// <summary>BIFF8 レコード番号（[MS-XLS] 2.3）</summary>
	internal enum XL_RECORD
	{
		EOF = 0x000A, PROTECT = 0x0012, BOUNDSHEET = 0x0085, COLINFO = 0x007D, STANDARDWIDTH = 0x0099,
		DEFAULTROWHEIGHT = 0x0225, DIMENSION = 0x0200, ROW = 0x0208, INDEX = 0x020B, SUPBOOK = 0x01AE,
	}

	/// <summary>BIFF8 レコード番号（セル・名前・書式）</summary>
	internal enum BiffRecordType
	{
		EOF = 0x000A, FORMULA = 0x0006, NAME = 0x0018, XTI = 0x0017, BLANK = 0x0201, NUMBER = 0x0203,
		STRING = 0x0207, RK = 0x027E, LABELSST = 0x00FD, XF = 0x00E0, STYLE = 0x0293,
	}

	internal static class XlsConst
	{
		/// <summary>レコード番号（EXTERNSHEET の XTI は EXTERNSHEET の番号で持つ）</summary>
		internal enum RECORDTYPE { NAME = 0x0018, XTI = 0x0017 }
		internal const short BLANK = 0x0201;
		internal const short MULBLANK = 0x00BE;
		internal const short RK = 0x027E;
		internal const short MULRK = 0x00BD;
		internal const short COLINFO = 0x007D;
		/// <summary>XlsList の読み出し成功</summary>
		internal const int ERR_NONE = 0;
		/// <summary>XlsList のノード見出し（id + len）の長さ</summary>
		internal const int HEADERSIZE = 4;
		internal const int SIZEOF_WORD = 2;
	}

	internal static class XlsFileType
	{
		/// <summary>レコードヘッダー（id 2 バイト + 長さ 2 バイト）の長さ（ReadHeader の戻り値）</summary>
		internal const int SIZE_HEADER_REC = 4;
		internal const int SEEK_CUR = 1;
		/// <summary>シート名の最大文字数</summary>
		internal const int SHEETNAME_MAX = 31;
	}

	/// <summary>ReadHeader の戻り値（EOF_XLSREAD = ヘッダーを読めた）</summary>
	internal enum XlsFileErr { EOF_XLSREAD = 4 }

	/// <summary>エンジンの処理結果（0 = 成功）</summary>
	internal enum XlsError { Succeed = 0, EOF = -1, SheetNotYet = -2, Protect = -3, ReadOnly = -4, Size = -5, NoSheet = -6, Abscissa = -7 }

	internal enum XlsExcelErr { XEE_OK = 0, XEE_NOTOPENFILE = -1, XEE_OUTLIMITCELL = -2, XEE_LONGINPUT = -3, XEE_FORMULACELL = -4, XEE_UNKNOWFORMULATYPE = -5 }

	/// <summary>FORMULA レコードのキャッシュ値の種類（[MS-XLS] FormulaValue の fExprO 前のバイト）</summary>
	internal enum XlsFormulaAnswerType { XFAT_STRING = 0, XFAT_BOOLEAN = 1, XFAT_ERROR = 2, XFAT_DOUBLE = -1 }

	/// <summary>FORMULA レコードのキャッシュ値の種類（byte 6 の値）</summary>
	internal enum RESULT : byte { XLS_FORMULA_STRING = 0, XLS_FORMULA_BOOL = 1, XLS_FORMULA_ERR = 2 }

	internal enum CellStatus { XLS_CL_NONE = 0, XLS_CL_LABEL, XLS_CL_NUM, XLS_CL_DOUBLE, XLS_CL_BOOLERR }

	/// <summary>配列定数の要素の種類（[MS-XLS] SerAr の reserved1 値）</summary>
	internal enum TableType { Number = 0x01, String = 0x02, Bool = 0x04 }

	internal enum AppendMode { Insert = 0, Append = 1 }

	/// <summary>外部参照の旧関数番号（SUPBOOK の自己参照マーカー 0x0401 = 1 シート, 自己ブック）</summary>
	internal enum XLSOLDFUNC { FOLEN = 0x0001, INDIRECT = 0x0400 }

	/// <summary>既定の書式番号を求める場所</summary>
	internal enum DEFNO { ROWHEIGHT = 0, COLWIDTH = 1 }

	internal static class XlsDefine
	{
		/// <summary>用紙サイズ（SETUP レコードの iPaperSize）</summary>
		internal enum PaperSize { Letter = 1, A3 = 8, A4 = 9, A5 = 11, B4 = 12, B5 = 13 }
	}

	internal static class LibConstants
	{
		/// <summary>BLIP の形式（[MS-ODRAW] MSOBLIPTYPE）</summary>
		internal enum MSBIPTYPE { TYPE_ERROR = 0, TYPE_UNKNOWN = 1, TYPE_EMF = 2, TYPE_WMF = 3, TYPE_PICT = 4, TYPE_JPEG = 5, TYPE_PNG = 6, TYPE_DIB = 7 }
	}

	/// <summary>[MS-ODRAW] MSOBLIPTYPE</summary>
	internal enum MSOBLIPTYPE { msoblipERROR = 0, msoblipUNKNOWN = 1, msoblipEMF = 2, msoblipWMF = 3, msoblipPICT = 4, msoblipJPEG = 5, msoblipPNG = 6, msoblipDIB = 7 }

	/// <summary>[MS-ODRAW] BLIP のシグネチャ（recInstance）</summary>
	internal enum MSOBI { msobiEMF = 0x3D4, msobiWMF = 0x216, msobiPICT = 0x542, msobiJPEG = 0x46A, msobiPNG = 0x6E0, msobiDIB = 0x7A8 }

	/// <summary>数式トークン表の区分（XlsListEx.FormulaParam）</summary>
	internal enum MatrixDivide { None = 0, Operator = 1, Reference = 2, Area = 3, Reference3d = 4, Variable = 5, Memory = 6, Table = 7 }

	internal static class XlsRecord
	{
		/// <summary>BIFF8 のレコードデータの最大長</summary>
		internal const int MAXIMUM_RECORDSIZE = 8224;
	}
}
