// Stands in for the public enums of the JalvoRia.ExcelCreator component (xlColor, BorderStyle, BoxType,
// alignment, ErrorNo, …), which no folder holds. Members are the names the callers use; values are this
// stand-in's own: colours are Excel palette indexes (< 256), border styles are the Excel line-style code
// shifted by 8 bits, so CellAttr's "style + colour" packing keeps both apart (XlsCore splits them again).
namespace JalvoRia.ExcelCreator
{
	/// <summary>色（Excel のパレット番号）</summary>
	public enum xlColor
	{
		None = 0, xlNone = 0,
		Black = 8, clBlack = 8, White = 9, Red = 10, clRed = 10, BrightGreen = 11, Blue = 12, Yellow = 13, Pink = 14,
		Turquoise = 15, DarkRed = 16, Green = 17, clGreen = 17, DarkBlue = 18, DarkYellow = 19, Violet = 20, Teal = 21,
		Gray25 = 22, Gray50 = 23, Gray40 = 55, Gray80 = 63, SkyBlue = 40, LightGreen = 42, LightYellow = 43, Orange = 53,
		xlcAutomatic = 64, Automatic = 64,
	}

	/// <summary>罫線の種類（Excel の線種コード × 256）</summary>
	public enum BorderStyle
	{
		None = 0,
		Thin = 1 << 8, Continuous = 1 << 8, thin_solid = 1 << 8, BorderSlantThin = 1 << 8,
		Medium = 2 << 8, Dashed = 3 << 8, Dotted = 4 << 8, Thick = 5 << 8, Double = 6 << 8,
		Hair = 7 << 8, BorderCont = 7 << 8,
		MediumDashed = 8 << 8, medium_dashed = 8 << 8, DashDot = 9 << 8, MediumDashDot = 10 << 8, DashDotDot = 11 << 8,
		MediumDashDotDot = 12 << 8, SlantDashDot = 13 << 8,
		/// <summary>未設定（int.MaxValue、CellManager が判定に使う）</summary>
		設定しない = int.MaxValue,
	}

	/// <summary>箱型罫線の種類</summary>
	public enum BoxType
	{
		Box = 0, Frame = 0, LineBox, Ltc, LineLtc, Over, LineOver, Under, LineUnder, Left, LineLeft, Right, LineRight,
	}

	public enum HorizontalAlignment
	{
		None = 0, General = 0, Left = 1, Center = 2, Right = 3, HAlignRight = 3, Fill = 4, Justify = 5,
		CenterContinuous = 6, Centering = 6, Distributed = 7,
	}

	public enum VerticalAlignment
	{
		Top = 0, t = 0, Center = 1, c = 1, VAlignCenter = 1, Bottom = 2, Justify = 3, Distributed = 4, None = 2,
	}

	public enum Orientation
	{
		None = 0, Vert = 255, Vertical = 255, VerticalRotation = 255, Turn90 = 90, RvTurn90 = -90, RotateClockwise = -90,
	}

	public enum FontStyle { Normal = 0, Regular = 0, Bold = 1, Italic = 2, BoldItalic = 3 }

	public enum FontULine { None = 0, Normal = 1, Double = 2, NormalAccount = 33, DoubleAccount = 34 }

	public enum Pattern
	{
		None = 0, Solid = 1, MediumGray = 2, DarkGray = 3, LightGray = 4, DarkHorizontal = 5, DarkVertical = 6,
		DarkDown = 7, DarkUp = 8, DarkGrid = 9, DarkTrellis = 10, LightHorizontal = 11, LightVertical = 12,
		LightDown = 13, LightUp = 14, LightGrid = 15, LightTrellis = 16, Gray125 = 17, Gray0625 = 18,
	}

	public enum ErrorNo
	{
		NoError = 0, CannotOpen, FileHandle, NotOpen, SheetNo, Write, Action, DataKind, ErrorValue, ComboFile, Clear, Copy,
		Paste, Insert, Delete, Length, Locate, Attr, Param, NoData, EndOfData, VarPoint, BreakCount, InternalMemory,
		Memory, Internal, Function, DupOpen, NotSheet, SaveAbort, NotVariable, Version, SaveStream, SaveDelete, Create,
		TempCreate, TempOpen, Stream, Protect, Mutex, MaxFileName, InvalidFileName, EmbedFile, Document,
		ExcelCreatorNullCellInfo,
		// 003/005/009/015 の名前（同じ意味の上の番号に合わせる）
		Normal = NoError, CantOpenBook = CannotOpen, NoneHandle = FileHandle, NotOpenBook = NotOpen, NotSheetNo = SheetNo,
		CantWriteBook = Write, BadActionn = Action, NotDataType = DataKind, INVALID_VALUE = ErrorValue, ClearStock = Clear,
		ReservedStock = Copy, PasteStock = Paste, InsertStock = Insert, DelateStock = Delete, BadOutLength = Length,
		BadCellFormat = Attr, BadFunctionParam = Param, NoneData = NoData, EndData = EndOfData, BadVarPoint = VarPoint,
		BadBreakCount = BreakCount, BadMemory = InternalMemory, BadMemory2 = Memory, NoneMemory = Locate, ErrorInternal = Internal,
		DoubleOpen = DupOpen, NonSheetMode = NotSheet, NonVariable = NotVariable, BadXlsVersion = Version, ErrorSaveStream = SaveStream,
		ErrSaveFileDelete = SaveDelete, ClassCreate = Create, ClassTempCreate = TempCreate, ClassTempOpen = TempOpen,
		ClassStream = Stream, ClassEmbedFile = EmbedFile, ClassDocument = Document,
		CantChangeDataType = 100, NotDevPrint, NotForJoyDesigner, ClassLicense, E_USER_CANCEL, E_EXIT_APPLICATION,
	}

	public enum xlsVersion { ver97 = 0, ver2000, ver2002, ver2003, ver2007, ver2010, ver2013, ver2016 }
	public enum ExcelFileType { Xls = 0, xls = 0, XLS = 0, Binary = 0, Xlsx = 1, xlsx = 1, OfficeOpenXml = 1 }
	public enum PageOrientation { Portrait = 1, Landscape = 2 }
	public enum PageCenter { None = 0, Horizontal = 1, Vertical = 2, Both = 3 }
	public enum PageOrder { DownThenOver = 0, OverThenDown = 1 }
	public enum ScaleMode { Both = 0, Standard = 0, Pixel, Point, Twip, Twips = Twip, Millimeter, Mm = Millimeter, Milliliter = Millimeter, Centimeter, Cm = Centimeter, Inch, DPI300, GridRatio }
	public enum VarInsertMode { Normal = 0, ExcelRef = 1 }
	public enum StreamMode { Normal = 0, MemoryMax = 1 }
	public enum MaxEndPoint { EndPoint = 0, UpperLeft, LowerLeft, Row, Column }
	public enum CellClearMode { All = 0, Value, Attr }
	public enum DocType { Xml = 0, Xlsx, Html }
	public enum ImageType { JPEG = 0, BMP, GIF, PNG }
	public enum PdfPermit { None = 0, Print = 1, Modify = 2, Copy = 4, Annotate = 8, All = 15 }
	public enum PdfEncryptionType { Rc4128 = 0, Aes128, Aes256 }
	public enum HeaderFooterType { OddHeader = 0, OddFooter, EvenHeader, EvenFooter, FirstHeader, FirstFooter }
	public enum HeaderFooterMode { Normal = 0, OddEven, First }
}

namespace JalvoRia.ExcelCreator.Design
{
	// Stands in for the design-time enums of JalvoRia.ExcelCreator.Design that 008's CellInfo model and
	// 011's CellManager use. Values match the ExcelCreator enums they are cast to (CellManager casts them);
	// the Default*/標準 members are the "leave as is" value.
	public enum FontStyle { DefaultStyle = -1, Normal = 0, Regular = 0, Bold = 1, Italic = 2, BoldItalic = 3 }
	public enum FontULine { None = 0, Normal = 1, Double = 2 }
	public enum HorizontalAlignment { DefaultHorAlignment = -1, 標準 = -1, None = 0, Left = 1, Center = 2, Right = 3, Fill = 4, Justify = 5, CenterContinuous = 6, Distributed = 7 }
	public enum VerticalAlignment { DefaultVerAlignment = -1, Top = 0, 中央揃え = 1, Center = 1, Bottom = 2, Justify = 3, Distributed = 4, None = 2 }
	public enum Orientation { DefaultOrientation = -1, 横書き = -1, None = 0, Vert = 255, Vertical = 255, Turn90 = 90, RvTurn90 = -90 }
	public enum PatternStyle
	{
		設定しない = int.MaxValue, None = 0, Solid = 1, Gray50 = 2, Gray75 = 3, Gray25 = 4, HorzStripe = 5, VertStripe = 6,
		ReverseDiagStripe = 7, DiagStripe = 8, DiagCrosshatch = 9, ThickDiagCrosshatch = 10, ThinHorzStripe = 11,
		ThinVertStripe = 12, ThinReverseDiagStripe = 13, ThinDiagStripe = 14, ThinHorzCrosshatch = 15,
		ThinDiagCrosshatch = 16, Gray12_5 = 17, Gray6_25 = 18,
	}
	public enum DataType { 文字列 = 0, String = 0, STRING = 0, Integer, INTEGER = Integer, Double, DOUBLE = Double, Decimal, DateTime, DATE = DateTime, Boolean, Bitmap, Comment, Header }
	public enum CellType { A1形式 = 0, A1 = 0, RowCol, StartEndPosition, Name, Variable, Formula, CellCopy, Normal }
	public enum RepeatType { なし = 0, None = 0, NoneRepeat = 0, Row, Vertical = Row, VerticalRepeat = Row, Column, Horizontal = Column, HorizontalRepeat = Column }
	public enum RepeatCondition { 回数指定 = 0, DataRecord = 1 }
}
