/*
 * Wraps a CoreComponent engine that creates, opens, edits and closes XLS or XLSX workbooks, and
 * adds PDF and HTML export on top. Most members forward to the engine and then pass its ErrorNo to
 * SetError, which stores the code and raises Error for any code other than Normal. Before calling
 * the engine, the open methods choose XLS or XLSX from a file extension or from the data's first
 * two bytes. The plain API tracks its book in hBook, while the Ex API gives callers a bookInfo
 * token for SelectBook and CloseBookEx. Closing stamps a footer on each sheet, writes any
 * requested HTML while the book is still open, closes the book, and then builds any requested PDF
 * from the saved path.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using JalvoRia.ExcelCreator.Xlsx;
using JalvoRia.ExcelCreator.Xls;

namespace JalvoRia.ExcelCreator
{
	///------------------------------------------------------------------------
	/// <summary>
	/// Excel作成クラスの本体
	/// </summary>
	///------------------------------------------------------------------------
	[ToolboxBitmap(typeof(Creator), "Creator.16.v10.bmp")]
    public class Creator : Component
	{
		#region 公開プロパティ

		///------------------------------------------------------------------------
		/// <summary>
		/// コンストラクタ
		/// </summary>
		///------------------------------------------------------------------------
		public Creator()
		{
            // InitializeComponent runs first so that the components container exists for Dispose.
            // Initialize then builds the engine, the shared Cell and the option objects, but only
            // outside design mode. In the designer coreComponent therefore stays null, and members
            // that reach it need a runtime instance.
            InitializeComponent();
			if(!this.DesignMode) Initialize();
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="container">Component のリストを含むインスタンス</param>
		///------------------------------------------------------------------------
		public Creator(IContainer container)
		{
			// Adding itself to the container lets the container dispose this component together
			// with its other members. After that, construction follows the same two steps as the
			// parameterless constructor.
			container.Add(this);
            InitializeComponent();
			if(!this.DesignMode) Initialize();
		}


		
		///------------------------------------------------------------------------
		/// <summary>
		/// Excelファイルの種別を取得、設定する
		/// </summary>
		///------------------------------------------------------------------------
		public ExcelFileType ExcelFileType
		{
			// Reads and writes the engine's format flag directly. Every CreateBook, ReadBook and
			// OpenBook overload that detects a format overwrites it, so a value set here only
			// matters to later calls that leave the flag alone, such as the password OpenBookEx
			// overloads.
			get { return coreComponent.ExcelFileType; }
			set { coreComponent.ExcelFileType = value; }
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// 変数名の先頭キーワード文字列を設定します。
		/// </summary>
		///------------------------------------------------------------------------
		[DefaultValue("**")]
		[Description("変数名の先頭キーワード文字列を設定します。")]
		[Category("オプション")]
		public string Keyword
		{
			// This property is write-only and the value goes straight to the engine. SetError is
			// not called, so ErrorNo keeps whatever the previous wrapped call left. The
			// DefaultValue attribute only tells the designer which value counts as unchanged.
			set { coreComponent.Keyword=value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 数式の結果の事前設定をおこなうか?
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool InitFormulaAnswer
		{
			// A write-only flag forwarded unchanged to the engine. No error code is read back
			// afterwards.
			set { coreComponent.InitFormulaAnswer = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelファイルロード時の計算処理の指定
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool FullCalcOnLoad
		{
			// Forwards to the engine's FullCalcOnload member; note the lower-case "l" on the
			// engine side when searching for it. ErrorNo is not refreshed.
			set { coreComponent.FullCalcOnload = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 画像保存ファイルを削除するか？
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool ImageFileNonDeleteMode
		{
			// A write-only pass-through with no SetError call. Whatever the engine does with the
			// flag happens later, outside this setter.
			set { coreComponent.ImageFileNonDeleteMode = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 対象シート№を設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public int SheetNo
		{
			set
			{
				// The number is cached in sheetNo as well as sent to the engine. The HTML-capable
				// CloseBook overloads restore the engine to this cached sheet after their footer
				// loop, and AddCanvasImage stamps it on each image. Any other path that changes
				// the engine's sheet leaves this cache behind.
				coreComponent.SheetNo = sheetNo = value;
				// SetError overwrites ErrorNo unconditionally, so a Normal result here also clears
				// an earlier error code.
				this.SetError(coreComponent.ErrorNo);
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 対象参照シート名を設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public string RefSheet
		{
            set
            {
                // Forwards the reference-sheet name and then copies the engine's result code into
                // ErrorNo, raising Error when that code is not Normal.
                coreComponent.RefSheet = value;
                this.SetError(coreComponent.ErrorNo);
            }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 対象シート名を取得、設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false), ReadOnly(true)]
		public string SheetName
		{
			// The getter reads the name of the engine's current sheet, which is the sheet last
			// chosen through SheetNo or moved by a close-time footer loop.
			get { return (string)coreComponent.SheetName.Clone(); }
			set
			{
				// Accepted names are 1 to 31 characters long. An empty string, or one of 32 or
				// more characters, is rejected with BadFunctionParam before the engine is touched.
				// A null value throws NullReferenceException at value.Length.
				if (value.Length < 1 || value.Length >= 32)
				{
					SetError(ErrorNo.BadFunctionParam);
					return;
				}
				// A name may not start or end with an ASCII apostrophe or with the typographic
				// right single quote. For example, "'Q1" and "Q1’" are rejected, while "Q'1"
				// passes this check.
				if (value[0] == '\'' || value[value.Length - 1] == '\'' || value[0] == '’' || value[value.Length - 1] == '’')
				{
					SetError(ErrorNo.BadFunctionParam);
					return;
				}

				// Every character is checked against the seven ASCII characters \ / : [ ] ? * and
				// their full-width counterparts. The first hit rejects the whole name, so "A/B"
				// fails on the slash.
				for (int i = 0; i < value.Length; i++)
				{
					char c = value[i];
					if (c == '\\' || c == '/' || c == ':' || c == '[' || c == ']' || c == '?' || c == '*' ||		// \ / : [ ] ? *
						c == '￥' || c == '／' || c == '：' || c == '［' || c == '］' || c == '？' || c == '＊') 
					{																							// ￥ ／ ： ［ ］ ？ ＊
						SetError(ErrorNo.BadFunctionParam);
						return;
					}
				}

				// A SheetNo2 result of zero or more means some sheet already has this name. If it
				// matches the current sheet's name exactly, the setter returns without calling
				// SetError, and ErrorNo stays as it was. If the current name differs even when
				// case is ignored, BadFunctionParam is raised. If it differs only in case (current
				// "data", value "Data"), control falls through and the sheet is renamed.
				if (coreComponent.SheetNo2(value) >= 0)
				{
					if (String.Compare(coreComponent.SheetName, value) == 0)
						return;	// 現シート名を指定したとき
					else if (String.Compare(coreComponent.SheetName, value, true) != 0)
					{
						SetError(ErrorNo.BadFunctionParam);	// 他のシート名を付けたとき
						return;
					}
				}


				// Only a name that passed every check reaches the engine, and the engine's own
				// result then replaces ErrorNo.
				coreComponent.SheetName = value;
				this.SetError(coreComponent.ErrorNo);
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートの数を取得する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public int SheetCount
		{
			// Reads the sheet count of the engine's currently selected book, so after SelectBook
			// it describes that book. The footer loops in CloseBook and CloseBookEx use the same
			// count to visit each sheet.
			get { return coreComponent.SheetCount; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// アクティブシート№を取得、設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false), ReadOnly(true)]
		public int ActiveSheet
		{
			// The getter forwards directly. The setter below is ignored in design mode, where
			// Initialize never creates coreComponent.
			get { return coreComponent.ActiveSheet; }
			set
			{
				// In the designer the assignment is dropped without touching ErrorNo. At run time
				// the engine's result goes to SetError as usual.
				if(!this.DesignMode)
				{
				 coreComponent.ActiveSheet = value;
				 this.SetError(coreComponent.ErrorNo);
				}
			}
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 標準のフォント名を設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public string DefaultFontName
		{
			set
			{
				// Forwards the default font name and reports the engine's result through SetError.
				coreComponent.DefaultFontName = value;
				this.SetError(coreComponent.ErrorNo);
			}
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 標準のフォントサイズを設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public double DefaultFontPoint
		 {
		 set
		  {
		   // Forwards the default font size in points as a double. The engine's result code
		   // becomes ErrorNo.
		   coreComponent.DefaultFontPoint = value;
		   this.SetError(coreComponent.ErrorNo);
		  }
		 }

		///------------------------------------------------------------------------
		/// <summary>
		/// グリッド表示するか？
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool ModeGrid
		{
			set
			{
				// Forwards the grid display flag for the current sheet and refreshes ErrorNo from
				// the engine.
				coreComponent.ModeGrid = value;
				this.SetError(coreComponent.ErrorNo);
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 拡大率
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public int Zoom
		{
			set
			{
				// The zoom value is passed through without range checks here. Any limit is the
				// engine's, and its code comes back through SetError.
				coreComponent.Zoom = value;
				this.SetError(coreComponent.ErrorNo);
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// プリントセンター
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public PageCenter Center
		{
			set
			{
				// The PageCenter value is cast to its underlying integer for SetPrintCenter, so
				// the enum's numeric values are what the engine receives.
				coreComponent.SetPrintCenter((int)value);
				this.SetError(coreComponent.ErrorNo);
			}
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷ページ方向
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public PageOrder PageOrder
		{
			set
			{
				// Only the last argument carries the page order. This setter always passes the
				// four true flags and -2 in SetSheetMode's other slots.
				coreComponent.SetSheetMode(true, true, true, true, -2, (int)value);
				this.SetError(coreComponent.ErrorNo);
			}
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷の定義を作成するモードの指定
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public VarInsertMode VarInsertMode
		{
			// A write-only pass-through. No error code is read back after setting the mode.
			set { coreComponent.VarInsertMode = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// スケールモードを取得、設定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false), DefaultValue(ScaleMode.Standard)]
		public ScaleMode ScaleMode
		{
			// Kept only in this object's field and never sent to the engine by this property.
			get { return scaleMode; }
			set { scaleMode = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 2倍のスケールを使用するか。True:使用する False：使用しない
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false), DefaultValue(false)]
		public bool DoubleMode
		{
			// Stored locally and copied into each PdfCreator when a close builds a PDF, so a
			// change affects only PDFs produced after it.
			get { return doubleMode; }
			set { doubleMode = value; }
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// ヘッダ/フッタ定義モード
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public HeaderFooterMode HeaderFooterMode
		{
			// Forwards the header/footer definition mode to the engine without checking the
			// result.
			set { coreComponent.HeaderFooterMode = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
        /// Excelファイル入出力中の待ち時間を設定する。
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public uint WaitTimeout
		{
			// The wait time is an unsigned value passed straight to the engine. ErrorNo is left
			// untouched.
			set { coreComponent.WaitTimeout = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF出力情報を取得する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public PdfOption Pdf
		{
			// Returns the PdfOption created in Initialize with a back-reference to this object. It
			// is the same instance on every call, and null when construction happened in design
			// mode.
			get { return this.pdfOption; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// HTML保存情報を取得する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public HtmlOption Html
		{
			// Returns the HtmlOption built in Initialize. Like Pdf, it is one shared instance per
			// Creator.
			get { return this.htmlOption; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートタブを選択するか
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false), ReadOnly(true)]
		public bool TabSelected
		{
			set
			{
				// Like ActiveSheet, this setter does nothing in design mode. At run time the
				// engine's code is passed to SetError.
				if(!this.DesignMode)
				{
				coreComponent.TabSelected = value;
				this.SetError(coreComponent.ErrorNo);
				}
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 非表示シートか
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool IsHiddenSheet
		{
			// Inverts the engine's IsVisibleSheet flag. Both describe the engine's current sheet.
			get { return !coreComponent.IsVisibleSheet; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// シートが保護されているか
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool IsProtectedSheet
		{
			// Read straight from the engine for its current sheet, with no SetError call.
			get { return coreComponent.IsProtectedSheet; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// エラー情報を取得する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public ErrorNo ErrorNo
		{
			// Holds the code from the most recent call that went through SetError. Pass-through
			// getters such as GetSharedString, and setters without a SetError call, do not change
			// it.
			get { return errorNo; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// エラーメッセージを取得する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public string ErrorMessage
		{
			get
			{
				// Normal maps to an empty string, and every other listed code maps to a resource
				// string. An unlisted code, or a resource entry that comes back null, falls back
				// to the same fixed Japanese text, so the result is never null.
				string message = "";

				switch(errorNo)
				{
					case ErrorNo.Normal	: break;

					case ErrorNo.CantOpenBook		: message = Properties.Resources.CannotOpen;		break;
					case ErrorNo.NoneHandle			: message = Properties.Resources.FileHandle;		break;
					case ErrorNo.NotOpenBook		: message = Properties.Resources.NotOpen;			break;
					case ErrorNo.NotSheetNo			: message = Properties.Resources.SheetNo;			break;
					case ErrorNo.CantWriteBook		: message = Properties.Resources.Write;			break;
					case ErrorNo.BadActionn			: message = Properties.Resources.Action;			break;
					case ErrorNo.NotDataType		: message = Properties.Resources.DataKind;			break;
					case ErrorNo.CantChangeDataType	: message = Properties.Resources.ErrorValue;		break;
					case ErrorNo.NotForJoyDesigner	: message = Properties.Resources.ComboFile;		break;
					case ErrorNo.ClearStock			: message = Properties.Resources.Clear;			break;
					case ErrorNo.ReservedStock		: message = Properties.Resources.Copy;				break;
					case ErrorNo.PasteStock			: message = Properties.Resources.Paste;			break;
					case ErrorNo.InsertStock		: message = Properties.Resources.Insert;			break;
					case ErrorNo.DelateStock		: message = Properties.Resources.Delete;			break;
					case ErrorNo.BadOutLength		: message = Properties.Resources.Length;			break;
					case ErrorNo.NoneMemory			: message = Properties.Resources.Locate;			break;
					case ErrorNo.BadCellFormat		: message = Properties.Resources.Attr;				break;
					case ErrorNo.BadFunctionParam	: message = Properties.Resources.Param;			break;
					case ErrorNo.NoneData			: message = Properties.Resources.NoData;			break;
					case ErrorNo.EndData			: message = Properties.Resources.EndOfData;		break;
					case ErrorNo.BadVarPoint		: message = Properties.Resources.VarPoint;			break;
					case ErrorNo.BadBreakCount		: message = Properties.Resources.BreakCount;		break;
					case ErrorNo.BadMemory			: message = Properties.Resources.InternalMemory;	break;
					case ErrorNo.BadMemory2			: message = Properties.Resources.Memory;			break;
					case ErrorNo.ErrorInternal		: message = Properties.Resources.Internal;			break;
					case ErrorNo.NotDevPrint		: message = Properties.Resources.Function;			break;
					case ErrorNo.DoubleOpen			: message = Properties.Resources.DupOpen;			break;
					case ErrorNo.NonSheetMode		: message = Properties.Resources.NotSheet;			break;
					case ErrorNo.SaveAbort			: message = Properties.Resources.SaveAbort;			break;
					case ErrorNo.NonVariable		: message = Properties.Resources.NotVariable;		break;
					case ErrorNo.BadXlsVersion		: message = Properties.Resources.Version;			break;
					case ErrorNo.ErrorSaveStream	: message = Properties.Resources.SaveStream;		break;
					case ErrorNo.ErrSaveFileDelete	: message = Properties.Resources.SaveDelete;		break;

					case ErrorNo.ClassCreate		: message = Properties.Resources.Create;			break;
					case ErrorNo.ClassTempCreate	: message = Properties.Resources.TempCreate;		break;
					case ErrorNo.ClassTempOpen		: message = Properties.Resources.TempOpen;			break;
					case ErrorNo.ClassStream		: message = Properties.Resources.Stream;			break;
					case ErrorNo.ClassLicense		: message = Properties.Resources.Protect;			break;
					case ErrorNo.Mutex				: message = Properties.Resources.Mutex;			break;
					case ErrorNo.MaxFileName		: message = Properties.Resources.MaxFileName;		break;
					case ErrorNo.InvalidFileName	: message = Properties.Resources.InvalidFileName;	break;
					case ErrorNo.ClassEmbedFile		: message = Properties.Resources.EmbedFile;		break;
					case ErrorNo.ClassDocument		: message = Properties.Resources.Document;		break;

					default	: message = "エラーメッセージが取得できません。"; break;
				}
				// A resource property returns null when its entry cannot be found. This check
				// makes that case produce the fallback text instead of null.
				if (message == null)
					message = "エラーメッセージが取得できません。";

				return message;
			}
		}

        
        /// <summary>
        /// XLSXオプションへのアクセス
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public XlsxCore XlsxCore
        {
            // EditorBrowsable Never hides the member from IntelliSense but keeps it public. Both
            // this and XlsCore are available whatever ExcelFileType is; SetCellInfo and the HTML
            // export choose one of them by that type.
            get { return coreComponent.XlsxCore; }
        }

        /// <summary>
        /// XLSオプションへのアクセス
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public XlsCore XlsCore
        {
            // Returns the engine's XLS-side object. It is the one used for HTML export and
            // SetCellInfo when ExcelFileType is Xls.
            get { return coreComponent.XlsCore; }
        }

		///------------------------------------------------------------------------
		/// <summary>
		/// テンポラリフォルダ
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public string TemporaryPath
		{
			// The getter returns the locally cached copy, not a value read back from the engine.
			// The chained assignment in the setter writes the same string to both.
			get { return temporaryPath; }
			set { coreComponent.TemporaryPath = temporaryPath = value; }
		}

        /// <summary>
        /// 参照シートアドレスの再置き換えモード
        /// </summary>
        public bool ChangeRefSheetAddressMode
        {
            // This property has no Browsable(false) attribute, unlike most of its neighbours, so
            // it appears in the designer property grid. Reads and writes go straight to the
            // engine's ChangeRefSheetAddress.
            get { return coreComponent.ChangeRefSheetAddress; }
            set { coreComponent.ChangeRefSheetAddress = value; }
        }

		///------------------------------------------------------------------------
		/// <summary>
		/// ファイル入出力を行うときに非ファイル版の入出力(ストリーム出力)を行うか
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public StreamMode StreamMode
		{
			// Sets the engine's stream mode. The value the engine then reports as IsStream decides
			// whether the close methods delete the book's file afterwards.
			set { coreComponent.StreamMode = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 共有文字列の数を返す
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public int SharedStringCount
		{
			// The number of shared strings the engine reports; valid GetSharedString indexes are
			// bounded by it.
			get { return coreComponent.SharedStringCount; }
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// 結合セルチェック機能の設定を行う
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public bool MergeCellAreaCheckMode
		{
			// Write-only pass-through for the merged-cell check flag.
			set{ coreComponent.MergeCellAreaCheckMode=value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// セル位置限定のプロパティ
		/// </summary>
		///------------------------------------------------------------------------
		[EditorBrowsable(EditorBrowsableState.Never)]
		public Point LimitCellPosition
		{
			set
			{
				// Values below -1 on either axis are ignored without an error, and the previous
				// limit is kept. For example, (-2, 5) is dropped while (-1, 5) and (3, 4) are
				// stored. Only GetHtml passes the stored point on; the CloseBook HTML exports do
				// not.
				if (value.X < -1 || value.Y < -1)
				{
					return;
				}
				this.limitCellPosition = value;
			}
		}
		#endregion

		#region 公開メソッド

		///------------------------------------------------------------------------
		/// <summary>
		/// 共有文字列を返す
		/// </summary>
		///------------------------------------------------------------------------
		public string GetSharedString(int index)
		{
			// A pass-through that, unlike most members, does not call SetError. The valid index
			// range is whatever the engine accepts, with SharedStringCount as the count.
			return coreComponent.GetSharedString(index);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートのデータの入力規則の個数を返す
		/// </summary>
		///------------------------------------------------------------------------
		public int GetDataValidationCount()
		{
			// Pair this with GetDataValidation: the count bounds the indexes passed there. Neither
			// call refreshes ErrorNo.
			return coreComponent.GetDataValidationCount();
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートのデータの入力規則を返す
		/// </summary>
		///------------------------------------------------------------------------
		public DataValidation GetDataValidation(int index)
		{
			// Returns the engine's validation entry for the current sheet at the given index,
			// without error reporting.
			return coreComponent.GetDataValidation(index);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートの条件付き書式の個数を返す
		/// </summary>
		///------------------------------------------------------------------------
		public int GetConditionalFormattingCount()
		{
			// The count of conditional formats on the current sheet, used to bound
			// GetConditionalFormatting indexes.
			return coreComponent.GetConditionalFormattingCount();
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートの条件付き書式を返す
		/// </summary>
		///------------------------------------------------------------------------
		public ConditionalFormatting GetConditionalFormatting(int index)
		{
			// A direct forward of the engine's result. A bad index is handled however the engine
			// handles it, and ErrorNo is left alone.
			return coreComponent.GetConditionalFormatting(index);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ハイパーリンクの個数を返す
		/// </summary>
		///------------------------------------------------------------------------
		public int GetHyperlinkCount()
		{
			// The hyperlink count for iterating GetHyperlink. It is read from the engine on each
			// call.
			return coreComponent.GetHyperlinkCount();
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ハイパーリンクを返す
		/// </summary>
		///------------------------------------------------------------------------
		public Hyperlink GetHyperlink(int index)
		{
			// Forwards the index to the engine and returns its Hyperlink unchanged.
			return coreComponent.GetHyperlink(index);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 基点を指定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public Cell Cell(string c)
		{
			// The address string goes only to the engine. The returned Cell is the single instance
			// created in Initialize and receives nothing from this call, so every Cell and Pos
			// overload hands back the same object.
			coreComponent.Cell(c);
			return this.cell;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 基点を指定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public Cell Cell(string c, int cx, int cy)
		{
			// The same pattern as Cell(string), with the two extra numbers passed along to the
			// engine.
			coreComponent.Cell(c, cx, cy);
			return this.cell;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 基点を指定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public Cell Pos(int sx, int sy)
		{
			// Takes numeric coordinates instead of an address string. The engine records them and
			// the shared Cell instance is returned.
			coreComponent.Pos(sx, sy);
			return this.cell;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 基点を指定する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public Cell Pos(int sx, int sy, int ex, int ey)
		{
			// The four-number form passes the start and end coordinates together. As in every
			// overload here, no SetError call follows.
			coreComponent.Pos(sx, sy, ex, ey);
			return this.cell;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// セルに表示する対象を設定します。(ADO.NET用)
		/// </summary>
		///------------------------------------------------------------------------
		public void SetDataSource(object dataSource)
		{
			// The data source object is handed to the engine as it is, with no type check here and
			// no error reporting.
			coreComponent.SetDataSource(dataSource);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// セル情報を登録する
		/// </summary>
		///------------------------------------------------------------------------
		public ErrorNo SetCellInfo(JalvoRia.ExcelCreator.Design.CellInfo cellInfo)
		{
			// Builds a CellManager over an XlsCreator that wraps the engine object matching
			// ExcelFileType (XlsCore for Xls, otherwise XlsxCore). Its Run result is returned
			// directly and is not passed to SetError, so ErrorNo and the Error event are not
			// touched.
			CellManager cellManager = new CellManager(new XlsCreator(coreComponent.ExcelFileType == ExcelFileType.Xls ? coreComponent.XlsCore : coreComponent.XlsxCore));
			return cellManager.Run(cellInfo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。
		/// XLSX形式出力。
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBook(string fileName, int sheetCount, xlsxVersion version)
		{
			// The overload is chosen by the version enum's type, and the matching file type is set
			// before the engine call. For example, an xlsxVersion argument always yields Xlsx. The
			// returned handle is also kept in hBook, which CloseBook checks later.
			coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			this.hBook = coreComponent.CreateBook(fileName, sheetCount, version);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。
		/// XLS形式出力。
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBook(string fileName, int sheetCount, xlsVersion version)
		{
			// The XLS variant: setting ExcelFileType to Xls comes before CreateBook so the flag
			// matches the xlsVersion the caller chose.
			coreComponent.ExcelFileType = ExcelFileType.Xls;
			this.hBook = coreComponent.CreateBook(fileName, sheetCount, version);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。
		/// XLSX形式出力。
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBook(System.IO.Stream outStream, int sheetCount, xlsxVersion version)
		{
			// A stream output with XLSX format. The handle goes to hBook just as in the file-name
			// overloads.
			coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			this.hBook = coreComponent.CreateBook(outStream, sheetCount, version);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。
		/// XLS形式出力。
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBook(System.IO.Stream outStream, int sheetCount, xlsVersion version)
		{
			// A stream output with XLS format. The error code from creation is stored before the
			// handle is returned.
			coreComponent.ExcelFileType = ExcelFileType.Xls;
			this.hBook = coreComponent.CreateBook(outStream, sheetCount, version);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックを読み込み専用で開く。
		/// </summary>
		///------------------------------------------------------------------------
		public int ReadBook(string fileName)
		{
			// GetExtension returns an empty string when the name has no extension. In that case
			// the previous ExcelFileType is kept rather than guessed.
			string ext = System.IO.Path.GetExtension(fileName);
			if (!String.IsNullOrEmpty(ext))
			{
				// The comparison covers ext.Length characters with case ignored. ".XLS" matches
				// and selects Xls, while ".xlsx", ".xlsm" and ".csv" do not, so they select Xlsx.
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// The handle replaces hBook even when an earlier book was never closed with CloseBook.
			this.hBook = coreComponent.ReadBook(fileName);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBook(string fileName, string templateName)
		{
			// The template's extension decides the format. Only a null or empty template name
			// falls back to the output file's extension. For example, ("out.xlsx", "tpl.xls")
			// selects Xls, and ("out.xls", "") selects Xls as well.
			string ext = System.IO.Path.GetExtension(templateName);
			if (string.IsNullOrEmpty(templateName))
				ext = System.IO.Path.GetExtension(fileName);
			
			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Stores the new handle in hBook and reports the engine's result. A negative handle
			// would make a later CloseBook return immediately.
			hBook = coreComponent.OpenBook(fileName, templateName);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBook(string fileName, string templateName, string password)
		{
			// Format detection here is identical to the two-argument overload. The password only
			// travels on to the engine.
			string ext = System.IO.Path.GetExtension(templateName);
			if (string.IsNullOrEmpty(templateName))
				ext = System.IO.Path.GetExtension(fileName);

			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			} 

			// The password is passed to the engine together with both names. The resulting handle
			// becomes hBook.
			hBook = coreComponent.OpenBook(fileName, templateName, password);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く(メモリ)
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBook(System.IO.Stream outStream, string templateName)
		{
			// For stream output, only the template's extension can select the format by name.
			string ext = System.IO.Path.GetExtension(templateName);
			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}
			else if (outStream.Length >= 2)
			{
				// Without a usable template extension, the first two bytes of the stream are
				// peeked and the position is restored with Seek, so the engine later reads from
				// where the caller left the stream. 0xD0 0xCF selects Xls and any other pair
				// selects Xlsx. A stream shorter than two bytes leaves ExcelFileType unchanged,
				// and the stream must support Length, Read and Seek.
				long position = outStream.Position;
				byte[] buffer = new byte[2];
				outStream.Read(buffer, 0, 2);
				outStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}


			// The stream is handed to the engine at its original position, because the peek above
			// rewound it.
			hBook = coreComponent.OpenBook(outStream, templateName);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く(メモリパスワード付)
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBook(System.IO.Stream outStream, string templateName, string password)
		{
			// The password variant of the stream overload. Extension first, then the two-byte
			// peek.
			string ext = System.IO.Path.GetExtension(templateName);
			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}
			else if (outStream.Length >= 2)
			{
				// Reading two bytes moves the stream, so the saved position is restored before the
				// engine sees it.
				long position = outStream.Position;
				byte[] buffer = new byte[2];
				outStream.Read(buffer, 0, 2);
				outStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// All three arguments go to the engine, and the handle is stored in hBook.
			hBook = coreComponent.OpenBook(outStream, templateName, password);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをバイナリからブックをオープンしてExcelを作成する。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbed(string fileName, byte[] bytes)
		{
			// The caller's bytes must contain at least two elements, otherwise the indexing
			// throws. 0xD0 followed by 0xCF selects Xls, and every other pair selects Xlsx, with
			// no extension check.
			if (bytes[0] == 0xD0 && bytes[1] == 0xCF)
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xls;
			}
			else
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			}

			// The file name and the workbook bytes are passed to OpenBookEmbed, and the handle
			// becomes hBook.
			hBook = coreComponent.OpenBookEmbed(fileName, bytes);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをStreamからブックをオープンしてExcelを作成する。Stream対応。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbed(string fileName, System.IO.Stream sourceStream)
		{
			// The source stream is peeked the same way as in the stream OpenBook overloads, and
			// its position is restored afterwards. A source under two bytes long leaves the format
			// flag as it was.
			if (sourceStream.Length >= 2)
			{
				long position = sourceStream.Position;
				byte[] buffer = new byte[2];
				sourceStream.Read(buffer, 0, 2);
				sourceStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// The engine receives the source stream rewound to its original position.
			hBook = coreComponent.OpenBookEmbed(fileName, sourceStream);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをバイナリからブックをオープンしてExcelを作成する。(メモリ)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbed(System.IO.Stream outStream, byte[] bytes)
		{
			// A byte-array source with stream output. The format comes from the first two bytes
			// alone.
			if (bytes[0] == 0xD0 && bytes[1] == 0xCF)
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xls;
			}
			else
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			}

			// Both the output stream and the source bytes go to the engine, and its handle is
			// stored in hBook.
			hBook = coreComponent.OpenBookEmbed(outStream, bytes);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをStreamからブックをオープンしてExcelを作成する。Stream対応(メモリ)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbed(System.IO.Stream outStream, System.IO.Stream sourceStream)
		{
			// The detection here depends on the source stream, not the output stream. The output
			// is never read.
			if (sourceStream.Length >= 2)
			{
				long position = sourceStream.Position;
				byte[] buffer = new byte[2];
				sourceStream.Read(buffer, 0, 2);
				sourceStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Opens from the source stream into the output stream and records the handle for
			// CloseBook.
			hBook = coreComponent.OpenBookEmbed(outStream, sourceStream);
			this.SetError(coreComponent.ErrorNo);
			return this.hBook;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBook(bool closeMode)
		{
			// Setting hBook to -1 before any other work makes a second CloseBook call a no-op.
			// Ex-opened books never set hBook, so they must use CloseBookEx.
			if (hBook < 0) return;
			hBook = -1;

			// Passes null to SelectBook before touching any sheet. CloseBookEx passes the caller's
			// bookInfo here instead.
			coreComponent.SelectBook(null);
			// Each sheet in turn becomes the engine's current sheet, and receives a Footer call
			// with empty left and right parts plus a fixed center text, followed by Footer2 calls
			// for the even-page and first-page footers. The loop leaves the engine on the last
			// sheet.
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}

			// This overload closes the book and reports the result. It deletes no file afterwards
			// and builds no PDF.
			coreComponent.CloseBook(closeMode);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF変換する。
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBook(bool closeMode, string pdfFileName, bool isDeleteFile)
		{
			// The same guard as the simple overload: a book without a handle from this API returns
			// at once.
			if (hBook < 0) return;
			hBook = -1;

			coreComponent.SelectBook(null);
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}

			// Both values are captured before CloseBook, so they describe the book being closed.
			// openFileName later feeds PdfCreator and the deletions, and IsStream decides whether
			// that file is removed at the end.
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;
			coreComponent.CloseBook(closeMode);
			// A PDF is built only when a PDF name is given and closeMode is true. In every other
			// case the close behaves like the one-argument overload, plus the stream-mode
			// deletion.
			if (!String.IsNullOrEmpty(pdfFileName))
			{
				if (closeMode)
				{
					// PdfCreator gets the captured path, pdfStreamMode and the current
					// ExcelFileType, and each PDF option is copied from this object's fields.
					// Settings changed afterwards do not affect this PDF.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// Writes the PDF to the named file. This happens after the engine has closed
					// the book, so the book at openFileName is in its final state.
					pdfCreator.SaveAs(pdfFileName);

					// With isDeleteFile set, the source book is removed right after the PDF is
					// written. Clearing isDelete stops the final step from deleting the same path
					// a second time.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// The canvas images are cleared after each PDF, so images added with
					// AddCanvasImage apply to one PDF only. When no PDF is built they remain for
					// the next close.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}
			// In stream mode the file the engine used is removed whether or not a PDF was made.
			if (isDelete) System.IO.File.Delete(openFileName);
			// Reports the engine's code from the close. PdfCreator does not feed ErrorNo here.
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF、HTML変換する。
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBook(bool closeMode, string pdfFileName, string htmlFileName, bool isDeleteFile)
		{
			// The file-name overload with both PDF and HTML output. The guard and the hBook reset
			// work as in the other CloseBook overloads.
			if (hBook < 0) return;
			hBook = -1;

			// As in the other CloseBook overloads, the engine is reselected with null before the
			// footer loop.
			coreComponent.SelectBook(null);
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}
			// The footer loop left the engine on the last sheet. Restoring the sheet cached by the
			// SheetNo property means the HTML export below renders that sheet.
			coreComponent.SheetNo = this.sheetNo;
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;

			// HTML is written before CloseBook, while the engine still holds the open book that
			// HtmlCreator reads from.
			if (!String.IsNullOrEmpty(htmlFileName))
			{
				// The HtmlCreator replaces any earlier one in htmlCreator, so TableSize afterwards
				// reflects this export.
				if (this.coreComponent.ExcelFileType == ExcelFileType.Xls) this.htmlCreator = new HtmlCreator(this.coreComponent.XlsCore);
				else this.htmlCreator = new HtmlCreator(this.coreComponent.XlsxCore);

				// Every HTML option is copied from the fields that the internal setters fill. The
				// defaults come from the field initialisers, for example tableScale 100 and
				// scriptPath "./Scripts/".
				this.htmlCreator.DocType = this.docType;
				this.htmlCreator.HtmlTitle = this.htmlTitle;
				this.htmlCreator.ScriptPath = this.scriptPath;
				this.htmlCreator.AddHeader(this.htmlHeader);
				this.htmlCreator.EditMode = this.editMode;
				this.htmlCreator.TableScale = this.tableScale;
				this.htmlCreator.PageZoom = this.pageZoom;
				this.htmlCreator.TableMargin = this.tableMargin;
				this.htmlCreator.DateFomart = this.dateFormat;
				this.htmlCreator.ErrorFormulaCellColor = this.errorFormulaCellColor;
				this.htmlCreator.ImagePath = this.imagePath;

				// In edit mode 2, if no named cells were given, every defined name in the book is
				// used for this export only.
				string[] namedCells = this.namedCells;
				if (this.editMode == 2)
				{
					if (namedCells == null || namedCells.Length == 0)
						namedCells = coreComponent.RangeNames();
				}
				// Each name's areas come from NameRangePos. A name that yields null adds nothing,
				// and all rectangles are flattened into one array. For example, names A and B,
				// where A has two areas and B none, give NamedCells two rectangles.
				if (namedCells != null && namedCells.Length > 0)
				{
					// 名前定義対応
					System.Collections.Generic.List<System.Drawing.Rectangle> range
						= new System.Collections.Generic.List<Rectangle>(namedCells.Length);

					foreach (string sName in namedCells)
					{
						System.Drawing.Rectangle[] areaRange = this.coreComponent.NameRangePos(sName);
						if (areaRange != null)
						{
							foreach (System.Drawing.Rectangle rect in areaRange)
							{
								range.Add(rect);
							}
						}
					}
					// NamedCells is only assigned when at least one name was supplied. Otherwise
					// the creator keeps its own default.
					this.htmlCreator.NamedCells = range.ToArray();
				}
				// Reference sheets and the recalculation flag are copied just before SaveAs, so
				// they are part of this export.
				this.htmlCreator.RefSheets = refSheets;
				this.htmlCreator.ReCalcValue = this.reCalcValue;
				// Writes the HTML to the named file using the options set above.
				this.htmlCreator.SaveAs(htmlFileName);

				// Clearing htmlHeader means strings added through AddHeader apply to a single
				// export.
				this.htmlHeader.Clear();
				// Once HTML has been written, isDeleteFile also schedules the book file for
				// deletion at the end, even when no PDF is built.
				if (isDeleteFile) isDelete = true;
			}
			// The engine's close happens only after the HTML is written and before the PDF step
			// reads the file.
			coreComponent.CloseBook(closeMode);
			// The PDF branch is the same as in the PDF-only overload, so PDF output still requires
			// closeMode to be true.
			if (!String.IsNullOrEmpty(pdfFileName))
			{
				if (closeMode)
				{
					// A new PdfCreator is built from the path captured before close. The option
					// copies below mirror the other overloads one for one.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// The PDF is saved to the given file name, from the book the engine has just
					// written.
					pdfCreator.SaveAs(pdfFileName);

					// Deleting here and clearing isDelete prevents the same path from being
					// deleted again below.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// Disposing releases the PdfCreator, and clearing canvasImages prevents those
					// images from reaching a later PDF.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}
			// This covers stream mode, and also the HTML-with-isDeleteFile case when no PDF step
			// ran.
			if (isDelete) System.IO.File.Delete(openFileName);
			// Reports the engine's result from the close.
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF変換する。
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBook(bool closeMode, System.IO.Stream pdfStream, bool isDeleteFile)
		{
			// A stream-output PDF variant. The hBook guard and reset are unchanged from the
			// file-name overloads.
			if (hBook < 0) return;
			hBook = -1;

			// Reselects with null, then the loop stamps each sheet's default, even-page and
			// first-page footers.
			coreComponent.SelectBook(null);
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}

			// The path and the stream flag are read from the engine before it closes the book.
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;
			// Closing happens first because the PDF is built afterwards from openFileName.
			coreComponent.CloseBook(closeMode);
			// A non-null stream takes the place of the non-empty file name as the trigger, and
			// closeMode must still be true.
			if (pdfStream != null)
			{
				if (closeMode)
				{
					// Settings are copied from the PDF fields in the same order as in the
					// file-name overloads.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// The PDF bytes go to the caller's stream. This method neither closes nor
					// rewinds it.
					pdfCreator.SaveAs(pdfStream);

					// The source book file is removed when requested, and the flag is cleared to
					// avoid a second delete.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// The creator is disposed and the queued canvas images are dropped after a
					// successful SaveAs.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}
			// Stream mode alone can still trigger deletion when no PDF was made.
			if (isDelete) System.IO.File.Delete(openFileName);
			// The close result becomes ErrorNo.
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF、HTML変換する。
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBook(bool closeMode, System.IO.Stream pdfStream, System.IO.Stream htmlStream, bool isDeleteFile)
		{
			// The stream variant with both HTML and PDF output. It follows the same order as its
			// file-name counterpart.
			if (hBook < 0) return;
			hBook = -1;

			// The engine is reselected with null, and every sheet gets the fixed footers before
			// the close.
			coreComponent.SelectBook(null);
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}
			// Puts the engine back on the SheetNo-cached sheet for the HTML export, undoing the
			// footer loop's movement.
			coreComponent.SheetNo = this.sheetNo;
			string openFileName = coreComponent.OpenFileName;
			// IsStream is captured while the book is still open, and the path is saved for the PDF
			// and for deletion.
			bool isDelete = this.coreComponent.IsStream;

			// A null htmlStream skips HTML entirely, and the header list is then not cleared.
			if (htmlStream != null)
			{
				// Chooses the XLS or XLSX engine object for HtmlCreator from ExcelFileType.
				if (this.coreComponent.ExcelFileType == ExcelFileType.Xls) this.htmlCreator = new HtmlCreator(this.coreComponent.XlsCore);
				else this.htmlCreator = new HtmlCreator(this.coreComponent.XlsxCore);

				// Configuration is copied from the HTML fields in the same way as in the file-name
				// overload.
				this.htmlCreator.DocType = this.docType;
				this.htmlCreator.HtmlTitle = this.htmlTitle;
				this.htmlCreator.ScriptPath = this.scriptPath;
				this.htmlCreator.AddHeader(this.htmlHeader);
				this.htmlCreator.EditMode = this.editMode;
				this.htmlCreator.TableScale = this.tableScale;
				this.htmlCreator.PageZoom = this.pageZoom;
				this.htmlCreator.TableMargin = this.tableMargin;
				this.htmlCreator.DateFomart = this.dateFormat;
				this.htmlCreator.ErrorFormulaCellColor = this.errorFormulaCellColor;
				this.htmlCreator.ImagePath = this.imagePath;

				// In edit mode 2, an empty or missing name list is replaced with every name the
				// book defines, as in the file-name overload.
				string[] namedCells = this.namedCells;
				if (this.editMode == 2)
				{
					if (namedCells == null || namedCells.Length == 0)
						namedCells = coreComponent.RangeNames();
				}
				// Named areas are gathered into one rectangle list. Names with no areas contribute
				// nothing.
				if (namedCells != null && namedCells.Length > 0)
				{
					// 名前定義対応
					System.Collections.Generic.List<System.Drawing.Rectangle> range
						= new System.Collections.Generic.List<Rectangle>(namedCells.Length);

					foreach (string sName in namedCells)
					{
						System.Drawing.Rectangle[] areaRange = this.coreComponent.NameRangePos(sName);
						if (areaRange != null)
						{
							foreach (System.Drawing.Rectangle rect in areaRange)
							{
								range.Add(rect);
							}
						}
					}
					// The flattened rectangles replace the creator's NamedCells only when names
					// were given.
					this.htmlCreator.NamedCells = range.ToArray();
				}
				this.htmlCreator.RefSheets = refSheets;
				this.htmlCreator.ReCalcValue = this.reCalcValue;
				// The HTML goes to the caller's stream before the engine closes the book.
				this.htmlCreator.SaveAs(htmlStream);

				// The queued header strings are used once and discarded here.
				this.htmlHeader.Clear();
				// Requesting isDeleteFile after an HTML export marks the book file for removal
				// even without a PDF.
				if (isDeleteFile) isDelete = true;
			}

			// The close happens between the HTML and PDF steps, because HTML reads the open book
			// while PDF reads the saved file.
			coreComponent.CloseBook(closeMode);

			// PDF output needs both a stream and closeMode.
			if (pdfStream != null)
			{
				if (closeMode)
				{
					// The PdfCreator is configured from this object's PDF fields.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// Writes the PDF to the caller's stream.
					pdfCreator.SaveAs(pdfStream);
					// Deletes the source file now and clears isDelete, so the later check does not
					// delete it again.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// Cleanup: dispose the creator and empty the image queue.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}

			// Deletes the book file in stream mode, or after HTML with isDeleteFile, unless the
			// PDF step already did.
			if (isDelete) System.IO.File.Delete(openFileName);
			// ErrorNo reflects the engine's close.
			this.SetError(coreComponent.ErrorNo);
		}

		
		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。（テンポラリ作成）
		/// 複数ブック同時アクセス機能対応
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBookEx(string fileName, int sheetCount, xlsxVersion version, out object bookInfo)
		{
			// Ex methods leave hBook alone. The caller keeps bookInfo and passes it to SelectBook
			// or CloseBookEx, which is how several books stay open at once.
			coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			int h = this.coreComponent.CreateBookEx(fileName, sheetCount, version, out bookInfo);	// bookInfoを取得
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。（テンポラリ作成）
		/// 複数ブック同時アクセス機能対応
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBookEx(System.IO.Stream outStream, int sheetCount, xlsxVersion version, out object bookInfo)
		{
			// The XLSX stream variant. bookInfo is filled by the engine, and the handle is only
			// returned, not stored.
			coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			int h = this.coreComponent.CreateBookEx(outStream, sheetCount, version, out bookInfo);	// bookInfoを取得
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。（テンポラリ作成）
		/// 複数ブック同時アクセス機能対応
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBookEx(string fileName, int sheetCount, xlsVersion version, out object bookInfo)
		{
			// The XLS file-name variant. ExcelFileType is set from the version enum's type before
			// the engine call.
			coreComponent.ExcelFileType = ExcelFileType.Xls;
			int h = this.coreComponent.CreateBookEx(fileName, sheetCount, version, out bookInfo);	// bookInfoを取得
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート数でブックを作成する。（テンポラリ作成）
		/// 複数ブック同時アクセス機能対応
		/// </summary>
		///------------------------------------------------------------------------
		public int CreateBookEx(System.IO.Stream outStream, int sheetCount, xlsVersion version, out object bookInfo)
		{
			// The XLS stream variant, with the same flag-then-create order as the others.
			coreComponent.ExcelFileType = ExcelFileType.Xls;
			int h = this.coreComponent.CreateBookEx(outStream, sheetCount, version, out bookInfo);	// bookInfoを取得
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックを読み込み専用で開く。
		/// </summary>
		///------------------------------------------------------------------------
		public int ReadBookEx(string fileName, out object bookInfo)
		{
			// The format comes from the extension with the same rule as ReadBook: ".xls" in any
			// case selects Xls, and ".xlsx" selects Xlsx.
			string ext = System.IO.Path.GetExtension(fileName);
			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Neither this handle nor bookInfo is kept by this object.
			int h = coreComponent.ReadBookEx(fileName, out bookInfo);
			// As in the other Ex methods, the core's error code is passed to SetError.
			this.SetError(coreComponent.ErrorNo);
			return h;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く。（テンポラリ作成）
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(string fileName, string templateName, out object bookInfo)
		{
			// The template extension decides the format, and the file name is used only when the
			// template name is null or empty.
			string ext = System.IO.Path.GetExtension(templateName);
			if (string.IsNullOrEmpty(templateName))
				ext = System.IO.Path.GetExtension(fileName);

			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Returns the handle and hands bookInfo back to the caller for later CloseBookEx.
			int h = coreComponent.OpenBookEx(fileName, templateName, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く。（テンポラリ作成）
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(string fileName, string templateName, string password, out object bookInfo)
		{
			// The same detection as the non-password OpenBookEx. The password only reaches the
			// engine.
			string ext = System.IO.Path.GetExtension(templateName);
			if (string.IsNullOrEmpty(templateName))
				ext = System.IO.Path.GetExtension(fileName);

			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// The engine receives the password along with both names and returns the handle.
			int h = coreComponent.OpenBookEx(fileName, templateName, password, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(System.IO.Stream outStream, string templateName, out object bookInfo)
		{
			// With stream output, the template extension selects the format first.
			string ext = System.IO.Path.GetExtension(templateName);
			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}
			else if (outStream.Length >= 2)
			{
				// When the template has no extension, the stream's first two bytes are peeked and
				// the position restored, as in the OpenBook stream overloads.
				long position = outStream.Position;
				byte[] buffer = new byte[2];
				outStream.Read(buffer, 0, 2);
				outStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Opens into the stream and returns the engine's handle and bookInfo.
			int h = coreComponent.OpenBookEx(outStream, templateName, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excelのブックをテンプレートファイルで開く(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(System.IO.Stream outStream, string templateName, string password, out object bookInfo)
		{
			// The password stream variant. Extension detection comes before the byte peek.
			string ext = System.IO.Path.GetExtension(templateName);
			if (!String.IsNullOrEmpty(ext))
			{
				if (String.Compare(ext, 0, ".xls", 0, ext.Length, true) == 0)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}
			else if (outStream.Length >= 2)
			{
				// The two-byte peek restores the stream position, so the engine reads from where
				// the caller left it.
				long position = outStream.Position;
				byte[] buffer = new byte[2];
				outStream.Read(buffer, 0, 2);
				outStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// The password and template are forwarded, and the handle and bookInfo come back from
			// the engine.
			int h = coreComponent.OpenBookEx(outStream, templateName, password, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをバイナリからブックをオープンしてExcelを作成する。(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(string fileName, byte[] bytes, out object bookInfo)
		{
			// Despite the OpenBookEx name, this byte-array overload follows exactly the same path
			// as OpenBookEmbedEx with the same arguments. The array must hold at least two bytes.
			if (bytes[0] == 0xD0 && bytes[1] == 0xCF)
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xls;
			}
			else
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			}

			// The engine opens from the bytes and fills bookInfo for later selection.
			int h = coreComponent.OpenBookEmbedEx(fileName, bytes, out bookInfo);	// 複数ブック同時アクセス
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをStreamからブックをオープンしてExcelを作成する。Stream対応(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(string fileName, System.IO.Stream sourceStream, out object bookInfo)
		{
			// Peeks the source stream, not a file name, to decide the format. A source under two
			// bytes leaves the flag unchanged.
			if (sourceStream.Length >= 2)
			{
				long position = sourceStream.Position;
				byte[] buffer = new byte[2];
				sourceStream.Read(buffer, 0, 2);
				sourceStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Routes to OpenBookEmbedEx with the rewound source stream.
			int h = coreComponent.OpenBookEmbedEx(fileName, sourceStream, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをバイナリからブックをオープンしてExcelを作成する。(メモリ)(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(System.IO.Stream outStream, byte[] bytes, out object bookInfo)
		{
			// Byte-array source with stream output. The first two bytes decide XLS or XLSX.
			if (bytes[0] == 0xD0 && bytes[1] == 0xCF)
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xls;
			}
			else
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			}

			// Opens from the bytes into the stream and returns the handle.
			int h = coreComponent.OpenBookEmbedEx(outStream, bytes, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをStreamからブックをオープンしてExcelを作成する。Stream対応(メモリ)(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEx(System.IO.Stream outStream, System.IO.Stream sourceStream, out object bookInfo)
		{
			// Detection reads only the source stream and then restores its position.
			if (sourceStream.Length >= 2)
			{
				long position = sourceStream.Position;
				byte[] buffer = new byte[2];
				sourceStream.Read(buffer, 0, 2);
				sourceStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Both streams go to the engine's embed-open routine.
			int h = coreComponent.OpenBookEmbedEx(outStream, sourceStream, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}
		/// <summary>
		/// 暗号化されている参照ファイルを開く
		/// </summary>
		public int OpenBookEx(string fileName, byte[] bytes, string password, out object bookInfo)
		{
			// The encrypted overloads do no format detection. ExcelFileType keeps whatever an
			// earlier call or the ExcelFileType property set, so set it before calling.
			int h = coreComponent.OpenBookEmbedEx(fileName, bytes, password, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}
		/// <summary>
		/// 暗号化されている参照ファイルを開く
		/// </summary>
		public int OpenBookEx(string fileName, System.IO.Stream sourceStream, string password, out object bookInfo)
		{
			// Also skips detection, passing the source stream and password straight through.
			int h = coreComponent.OpenBookEmbedEx(fileName, sourceStream, password, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}
		/// <summary>
		/// 暗号化されている参照ファイルを開く
		/// </summary>
		public int OpenBookEx(System.IO.Stream outStream, byte[] bytes, string password, out object bookInfo)
		{
			// Stream output from encrypted bytes. The format flag is left as it was.
			int h = coreComponent.OpenBookEmbedEx(outStream, bytes, password, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}
		/// <summary>
		/// 暗号化されている参照ファイルを開く
		/// </summary>
		public int OpenBookEx(System.IO.Stream outStream, System.IO.Stream sourceStream, string password, out object bookInfo)
		{
			// No detection here either. Both streams and the password go to the engine.
			int h = coreComponent.OpenBookEmbedEx(outStream, sourceStream, password, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをバイナリからブックをオープンしてExcelを作成する。(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbedEx(string fileName, byte[] bytes, out object bookInfo)
		{
			// Detection uses the first two bytes of the caller's array, which must have at least
			// two elements.
			if (bytes[0] == 0xD0 && bytes[1] == 0xCF)
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xls;
			}
			else
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			}

			// The engine opens from the bytes and fills bookInfo, and the handle is returned
			// without touching hBook.
			int h = coreComponent.OpenBookEmbedEx(fileName, bytes, out bookInfo);	// 複数ブック同時アクセス
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをStreamからブックをオープンしてExcelを作成する。Stream対応(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbedEx(string fileName, System.IO.Stream sourceStream, out object bookInfo)
		{
			// Peeks the first two bytes of the source stream and seeks back before the engine
			// reads it.
			if (sourceStream.Length >= 2)
			{
				long position = sourceStream.Position;
				byte[] buffer = new byte[2];
				sourceStream.Read(buffer, 0, 2);
				sourceStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Returns the engine's handle, while bookInfo identifies the book for CloseBookEx.
			int h = coreComponent.OpenBookEmbedEx(fileName, sourceStream, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをバイナリからブックをオープンしてExcelを作成する。(メモリ)(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbedEx(System.IO.Stream outStream, byte[] bytes, out object bookInfo)
		{
			// A byte-array source with stream output. The flag is decided before the engine call.
			if (bytes[0] == 0xD0 && bytes[1] == 0xCF)
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xls;
			}
			else
			{
				this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
			}

			// Forwards both arguments and returns the engine's handle.
			int h = coreComponent.OpenBookEmbedEx(outStream, bytes, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelのデータをStreamからブックをオープンしてExcelを作成する。Stream対応(メモリ)(テンポラリ作成)。
		/// </summary>
		///------------------------------------------------------------------------
		public int OpenBookEmbedEx(System.IO.Stream outStream, System.IO.Stream sourceStream, out object bookInfo)
		{
			// Detection from the source stream. The output stream is not inspected.
			if (sourceStream.Length >= 2)
			{
				long position = sourceStream.Position;
				byte[] buffer = new byte[2];
				sourceStream.Read(buffer, 0, 2);
				sourceStream.Seek(position, System.IO.SeekOrigin.Begin);
				if (buffer[0] == 0xD0 && buffer[1] == 0xCF)
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xls;
				}
				else
				{
					this.coreComponent.ExcelFileType = ExcelFileType.Xlsx;
				}
			}

			// Opens the book from one stream into the other and returns its handle and bookInfo.
			int h = coreComponent.OpenBookEmbedEx(outStream, sourceStream, out bookInfo);
			this.SetError(coreComponent.ErrorNo);
			return h;	// hBook
		}
        
		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。（テンポラリ作成）
		/// </summary>
		///------------------------------------------------------------------------
        public void CloseBookEx(bool closeMode, object bookInfo)
		{
			// Selecting the caller's book first makes the footer loop, OpenFileName and IsStream
			// apply to that book. There is no hBook guard, so each call reaches the engine again.
			coreComponent.SelectBook(bookInfo);

			int n = coreComponent.SheetCount;
			int i;
						for(i=0 ; i<n ; i++)
						{
							coreComponent.SheetNo=i;
							coreComponent.Footer("" , "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。" , "");
							coreComponent.Footer2("" , "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。" , "" , HeaderFooterType.EvenFooter);		// for XSLX
							coreComponent.Footer2("" , "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。" , "" , HeaderFooterType.FirstFooter);		// for XLSX
						}

						// Path and stream flag are read from the selected book before CloseBookEx
						// closes it.
						string openFileName = coreComponent.OpenFileName;
						bool isDelete = this.coreComponent.IsStream;
						// Closes the selected book through its bookInfo. The path captured above
						// is then deleted in stream mode.
						coreComponent.CloseBookEx(closeMode, bookInfo);	// 複数ブック同時アクセス
						if (isDelete)
						{
							System.IO.File.Delete(openFileName);
						}
			// The engine's close result becomes ErrorNo.
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF変換する。（テンポラリ作成）
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBookEx(bool closeMode, object bookInfo, string pdfFileName, bool isDeleteFile)
		{
			// The bookInfo variant with a PDF file name. The book is selected before any sheet
			// work.
			coreComponent.SelectBook(bookInfo);

			// Each sheet of the selected book receives the fixed footers, and the engine ends on
			// the last sheet.
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}

			// Captured before CloseBookEx so the path and flag refer to the book being closed.
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;
			coreComponent.CloseBookEx(closeMode, bookInfo);	// 複数ブック同時アクセス
			// As with CloseBook, a PDF needs a non-empty name and closeMode true.
			if (!String.IsNullOrEmpty(pdfFileName))
			{
				if (closeMode)
				{
					// The PDF options are copied from this object's fields at this moment.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// The PDF is written from the saved book file after the engine has closed it.
					pdfCreator.SaveAs(pdfFileName);

					// An explicit delete request removes the source now and prevents the
					// stream-mode delete from repeating it.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// The PdfCreator is disposed and the image queue emptied, so images belong to
					// one PDF.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}

			// Stream mode still deletes the book file when no PDF step ran.
			if (isDelete)
			{
				System.IO.File.Delete(openFileName);
			}
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF、HTML変換する。（テンポラリ作成）
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBookEx(bool closeMode, object bookInfo, string pdfFileName, string htmlFileName, bool isDeleteFile)
		{
			// Selects the book from bookInfo before the footer loop and the HTML export.
			coreComponent.SelectBook(bookInfo);

			// Stamps every sheet's footers. Unlike CloseBook, this overload does not restore a
			// cached sheet afterwards, so HTML is rendered with the engine on the last sheet.
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}

			// The path and stream flag are captured while the book is open.
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;

			// HTML is written before CloseBookEx. Unlike CloseBook, isDeleteFile here does not
			// schedule deletion after HTML, and only the PDF branch or stream mode removes the
			// file.
			if (!String.IsNullOrEmpty(htmlFileName))
			{
				// Picks XlsCore or XlsxCore for the HtmlCreator by ExcelFileType.
				if (this.coreComponent.ExcelFileType == ExcelFileType.Xls) this.htmlCreator = new HtmlCreator(this.coreComponent.XlsCore);
				else this.htmlCreator = new HtmlCreator(this.coreComponent.XlsxCore);

				// The HTML options come from the same fields as in the other exports.
				this.htmlCreator.DocType = this.docType;
				this.htmlCreator.HtmlTitle = this.htmlTitle;
				this.htmlCreator.ScriptPath = this.scriptPath;
				this.htmlCreator.AddHeader(this.htmlHeader);
				this.htmlCreator.EditMode = this.editMode;
				this.htmlCreator.TableScale = this.tableScale;
				this.htmlCreator.PageZoom = this.pageZoom;
				this.htmlCreator.TableMargin = this.tableMargin;
				this.htmlCreator.DateFomart = this.dateFormat;
				this.htmlCreator.ErrorFormulaCellColor = this.errorFormulaCellColor;
				this.htmlCreator.ImagePath = this.imagePath;

				// Edit mode 2 with no explicit names falls back to every defined range name, as
				// elsewhere.
				string[] namedCells = this.namedCells;
				if (this.editMode == 2)
				{
					if (namedCells == null || namedCells.Length == 0)
						namedCells = coreComponent.RangeNames();
				}
				// Collects every area of every listed name. Names whose lookup returns null are
				// skipped.
				if (namedCells != null && namedCells.Length > 0)
				{
					// 名前定義対応
					System.Collections.Generic.List<System.Drawing.Rectangle> range
						= new System.Collections.Generic.List<Rectangle>(namedCells.Length);

					foreach (string sName in namedCells)
					{
						System.Drawing.Rectangle[] areaRange = this.coreComponent.NameRangePos(sName);
						if (areaRange != null)
						{
							foreach (System.Drawing.Rectangle rect in areaRange)
							{
								range.Add(rect);
							}
						}
					}
					// Hands the flattened rectangle list to the creator.
					this.htmlCreator.NamedCells = range.ToArray();
				}
				this.htmlCreator.RefSheets = refSheets;
				this.htmlCreator.ReCalcValue = this.reCalcValue;
				// Writes the HTML file from the still-open book.
				this.htmlCreator.SaveAs(htmlFileName);

				// Queued header strings are cleared after this one export.
				this.htmlHeader.Clear();
			}

			// The selected book is closed only after HTML output has finished.
			coreComponent.CloseBookEx(closeMode, bookInfo);	// 複数ブック同時アクセス

			// PDF output follows the close and requires a name and closeMode.
			if (!String.IsNullOrEmpty(pdfFileName))
			{
				if (closeMode)
				{
					// The creator is configured from this object's PDF settings, as in every other
					// close path.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// The PDF is saved to the named file.
					pdfCreator.SaveAs(pdfFileName);

					// Deleting when requested clears isDelete so the final check does not repeat
					// it.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// The creator is disposed and the canvas images dropped.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}

			// Deletes in stream mode if the PDF branch did not already.
			if (isDelete)
			{
				System.IO.File.Delete(openFileName);
			}
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF変換する。(テンポラリ作成)
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBookEx(bool closeMode, object bookInfo, System.IO.Stream pdfStream, bool isDeleteFile)
		{
			// Selects the caller's book, then writes the footers on each of its sheets.
			coreComponent.SelectBook(bookInfo);

			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}
			// Reads the path and stream flag of the selected book before it closes.
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;
			// Closes the book identified by bookInfo. PDF work uses the captured path afterwards.
			coreComponent.CloseBookEx(closeMode, bookInfo);	// 複数ブック同時アクセス
			// A null stream or closeMode false means no PDF and no isDeleteFile deletion.
			if (pdfStream != null)
			{
				if (closeMode)
				{
					// PdfCreator is built from the captured path and the current settings.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// Writes the PDF to the caller's stream, leaving its position where the
					// creator ends.
					pdfCreator.SaveAs(pdfStream);

					// The explicit delete request is handled here, and the later stream-mode
					// delete is suppressed.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// The creator is disposed and the image queue reset.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}

			// Stream-mode deletion when the PDF branch did not delete.
			if (isDelete)
			{
				System.IO.File.Delete(openFileName);
			}
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成情報をクローズする。条件付。PDF、HTML変換する。（テンポラリ作成）
		/// </summary>
		///------------------------------------------------------------------------
		public void CloseBookEx(bool closeMode, object bookInfo, System.IO.Stream pdfStream, System.IO.Stream htmlStream, bool isDeleteFile)
		{
			// The two-stream bookInfo variant. The book is selected before any footer or export
			// work.
			coreComponent.SelectBook(bookInfo);

			// Each sheet of the selected book gets the fixed default, even-page and first-page
			// footers.
			int n = coreComponent.SheetCount;
			int i;
			for (i = 0; i < n; i++)
			{
				coreComponent.SheetNo = i;
				coreComponent.Footer("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "");
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.EvenFooter);
				coreComponent.Footer2("", "このファイルは、JalvoRia の ExcelCreator 10.0 for .NET を使用して作成されています。", "", HeaderFooterType.FirstFooter);
			}
			// Captured from the selected book for the PDF step and the deletions.
			string openFileName = coreComponent.OpenFileName;
			bool isDelete = this.coreComponent.IsStream;

			// A null HTML stream skips the export, and the header queue then survives to the next
			// export.
			if (htmlStream != null)
			{
				// The engine object for the current file type backs the HtmlCreator.
				if (this.coreComponent.ExcelFileType == ExcelFileType.Xls) this.htmlCreator = new HtmlCreator(this.coreComponent.XlsCore);
				else this.htmlCreator = new HtmlCreator(this.coreComponent.XlsxCore);
	
				// All HTML settings are copied before SaveAs.
				this.htmlCreator.DocType = this.docType;
				this.htmlCreator.HtmlTitle = this.htmlTitle;
				this.htmlCreator.ScriptPath = this.scriptPath;
				this.htmlCreator.AddHeader(this.htmlHeader);
				this.htmlCreator.EditMode = this.editMode;
				this.htmlCreator.TableScale = this.tableScale;
				this.htmlCreator.PageZoom = this.pageZoom;
				this.htmlCreator.TableMargin = this.tableMargin;
				this.htmlCreator.DateFomart = this.dateFormat;
				this.htmlCreator.ErrorFormulaCellColor = this.errorFormulaCellColor;
				this.htmlCreator.ImagePath = this.imagePath;

				// In edit mode 2 the book's defined names replace an empty list.
				string[] namedCells = this.namedCells;
				if (this.editMode == 2)
				{
					if (namedCells == null || namedCells.Length == 0)
						namedCells = coreComponent.RangeNames();
				}
				// The rectangles of each name are gathered into one list.
				if (namedCells != null && namedCells.Length > 0)
				{
					// 名前定義対応
					System.Collections.Generic.List<System.Drawing.Rectangle> range
						= new System.Collections.Generic.List<Rectangle>(namedCells.Length);

					foreach (string sName in namedCells)
					{
						System.Drawing.Rectangle[] areaRange = this.coreComponent.NameRangePos(sName);
						if (areaRange != null)
						{
							foreach (System.Drawing.Rectangle rect in areaRange)
							{
								range.Add(rect);
							}
						}
					}
					// Passes the collected areas to the HTML creator.
					this.htmlCreator.NamedCells = range.ToArray();
				}
				this.htmlCreator.RefSheets = refSheets;
				this.htmlCreator.ReCalcValue = this.reCalcValue;
				// Writes HTML into the caller's stream while the book is still open.
				this.htmlCreator.SaveAs(htmlStream);

				// The header strings are cleared so the next export starts without them.
				this.htmlHeader.Clear();
			}

			// The book closes after HTML and before PDF, as in every combined overload.
			coreComponent.CloseBookEx(closeMode, bookInfo);	// 複数ブック同時アクセス

			// PDF output requires a non-null stream and closeMode true.
			if (pdfStream != null)
			{
				if (closeMode)
				{
					// Configures the PdfCreator from this object's current PDF fields.
					PdfCreator pdfCreator = new PdfCreator(openFileName, pdfStreamMode, this.coreComponent.ExcelFileType);
					pdfCreator.DoubleMode = this.doubleMode;
					pdfCreator.PdfAuthor = this.pdfAuthor;
					pdfCreator.PdfApplication = this.pdfApplication;
					pdfCreator.PdfEmbedFonts = this.pdfEmbedFonts;
					pdfCreator.PdfImageType = this.pdfImageType;
					pdfCreator.PdfProducer = this.pdfProducer;
					pdfCreator.PdfQuality = this.pdfQuality;
					pdfCreator.PdfPatternQuality = this.pdfPatternQuality;
					pdfCreator.PdfSubject = this.pdfSubject;
					pdfCreator.PdfTitle = this.pdfTitle;
					pdfCreator.IsReplaceYenSign = this.isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = this.pdfOwnerPassword;
					pdfCreator.PdfUserPassword = this.pdfUserPassword;
					pdfCreator.PdfEncryptionType = this.pdfEncryptionType;
					pdfCreator.PdfPermit = this.pdfPermit;
					pdfCreator.PdfEUDCFiles = this.pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle = this.isRegacyFontStyle;
					pdfCreator.ApplyPrintArea = this.applyPrintArea;
					pdfCreator.CanvasImages = this.canvasImages;
					pdfCreator.ApplyFormula = this.pdfReCalcValue;

					// The PDF goes to the caller's stream.
					pdfCreator.SaveAs(pdfStream);

					// The source file is deleted when requested, and the later delete is skipped.
					if (isDeleteFile)
					{
						System.IO.File.Delete(openFileName);
						isDelete = false;
					}
					// Releases the creator and drops the queued canvas images.
					pdfCreator.Dispose();
					this.canvasImages.Clear();
				}
			}

			// Covers stream mode when no PDF deletion happened.
			if (isDelete)
			{
				System.IO.File.Delete(openFileName);
			}
			this.SetError(coreComponent.ErrorNo);
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// オープン中の対象ブックを切り替える。
		/// </summary>
		///------------------------------------------------------------------------
		public void SelectBook(object bookInfo)
		{
			// Switches the engine's current book to the one identified by bookInfo. There is no
			// SetError call, so ErrorNo is not updated by a switch.
			this.coreComponent.SelectBook(bookInfo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートを追加する。
		/// </summary>
		///------------------------------------------------------------------------
		public void AddSheet(int sheetCount)
		{
			// Delegates to the two-argument overload with -1 as the insert position.
			this.AddSheet(sheetCount, -1);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートを追加する。
		/// </summary>
		///------------------------------------------------------------------------
		public void AddSheet(int sheetCount, int insertPosition)
		{
			// Forwards both values to the engine and reports its result.
			coreComponent.AddSheet(sheetCount, insertPosition);
			this.SetError(coreComponent.ErrorNo);
		}
	
		///------------------------------------------------------------------------
		/// <summary>
		/// シートを削除する。
		/// </summary>
		///------------------------------------------------------------------------
		public void DeleteSheet(int sheetNo, int deleteCount)
		{
			// Deletes deleteCount sheets starting at sheetNo as the engine defines it. The cached
			// sheetNo field is not adjusted here.
			coreComponent.DeleteSheet(sheetNo, deleteCount);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートのコピー
		/// </summary>
		///------------------------------------------------------------------------
		public void CopySheet(int sheetNo, int insertPosition, string sheetName)
		{
			// The copy's position and name are validated by the engine. This wrapper does not
			// apply the SheetName setter's checks to sheetName.
			coreComponent.CopySheet(sheetNo, insertPosition, sheetName);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷の余白設定をする
		/// </summary>
		///------------------------------------------------------------------------
		public void Margin(int left, int right, int top, int bottom, int header, int footer)
		{
			// Forwards to SetMargin2 with the six values in the same order.
			coreComponent.SetMargin2(left, right, top, bottom, header, footer);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ヘッダ設定をする
		/// </summary>
		///------------------------------------------------------------------------
		public void Header(string left, string center, string right)
		{
			// Sets the three header parts on the engine's current sheet and reports the result.
			coreComponent.Header(left, center, right);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// フッタ設定をする
		/// </summary>
		///------------------------------------------------------------------------
		public void Footer(string left, string center, string right)
		{
			// A footer set here is followed at close time by a Footer call on every sheet with
			// empty left and right parts and a fixed center text.
			coreComponent.Footer(left, center, right);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// ヘッダ設定(XLSX用)をする
		/// </summary>
		///------------------------------------------------------------------------
		public void Header2(string left, string center, string right, HeaderFooterType headerFooterType)
		{
			// The four-argument form chooses which header to set through headerFooterType. The
			// close-time loop writes only footers, not headers.
			coreComponent.Header2(left, center, right, headerFooterType);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// フッタ設定(XLSX用)をする
		/// </summary>
		///------------------------------------------------------------------------
		public void Footer2(string left, string center, string right, HeaderFooterType headerFooterType)
		{
			// Even-page and first-page footers set here are also written again by the Footer2
			// calls in every close method.
			coreComponent.Footer2(left, center, right, headerFooterType);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行削除
		/// </summary>
		///------------------------------------------------------------------------
		public void RowDelete(int sy)
		{
			// The single-row form deletes exactly one row by passing 1 as the count.
			coreComponent.RowDelete(sy, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行削除
		/// </summary>
		///------------------------------------------------------------------------
		public void RowDelete(int sy, int count)
		{
			// Deletes count rows starting at sy. The count's limits are the engine's.
			coreComponent.RowDelete(sy, count);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// テーブル情報付き行削除
		/// </summary>
		///------------------------------------------------------------------------
		public void TableRowDelete(int sy)
		{
			// The table-aware row delete for one row.
			coreComponent.TableRowDelete(sy, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// テーブル情報付き行削除
		/// </summary>
		///------------------------------------------------------------------------
		public void TableRowDelete(int sy, int count)
		{
			// Forwards to TableRowDelete with the caller's count.
			coreComponent.TableRowDelete(sy, count);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行クリア
		/// </summary>
		///------------------------------------------------------------------------
		public void RowClear(int sy)
		{
			// Clears one row, passing 1 as the count.
			coreComponent.RowClear(sy, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行クリア	
		/// </summary>
		///------------------------------------------------------------------------
		public void RowClear(int sy, int count)
		{
			// Clears count rows from sy. The rows stay in place, unlike RowDelete.
			coreComponent.RowClear(sy, count);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行挿入
		/// </summary>
		///------------------------------------------------------------------------
		public void RowInsert(int sy)
		{
			// Inserts a single blank row at sy.
			coreComponent.RowInsert(sy, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行挿入
		/// </summary>
		///------------------------------------------------------------------------
		public void RowInsert(int sy, int count)
		{
			// Inserts count rows at sy and reports the engine's result.
			coreComponent.RowInsert(sy, count);
			this.SetError(coreComponent.ErrorNo); 
		}


		///------------------------------------------------------------------------
		/// <summary>
		/// 行挿入してコピーした行を貼り付ける
		/// </summary>
		///------------------------------------------------------------------------
		public void RowInsertCopied(int sy)
		{
			// Inserts one row and then pastes the engine's copied row into it. Only the error code
			// after RowPaste reaches ErrorNo.
			coreComponent.RowInsert(sy, 1);
			coreComponent.RowPaste(sy);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行挿入してコピーした行を貼り付ける
		/// </summary>
		///------------------------------------------------------------------------
		public void RowInsertCopied(int sy, int count)
		{
			// After inserting count rows, the loop pastes the copied row into each new row. For sy
			// = 5 and count = 3, rows 5, 6 and 7 are pasted, and only the engine's code after the
			// last paste is reported.
			coreComponent.RowInsert(sy, count);
			for (int i=0 ; i<count ; i++)
			{
				coreComponent.RowPaste(sy + i);
			}
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// テーブル情報付き行挿入
		/// </summary>
		///------------------------------------------------------------------------
		public void TableRowInsert(int sy)
		{
			// The table-aware insert of a single row.
			coreComponent.TableRowInsert(sy, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// テーブル情報付き行挿入
		/// </summary>
		///------------------------------------------------------------------------
		public void TableRowInsert(int sy, int count)
		{
			// Table-aware insert of count rows starting at sy.
			coreComponent.TableRowInsert(sy, count);
			this.SetError(coreComponent.ErrorNo); 
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行コピー
		/// </summary>
		///------------------------------------------------------------------------
		public void RowCopy(int sy)
		{
			// The single-argument copy passes -1 as the destination.
			coreComponent.RowCopy(sy, -1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行コピー
		/// </summary>
		///------------------------------------------------------------------------
		public void RowCopy(int sy, int dy)
		{
			// Copies row sy with the given destination dy and reports the result.
			coreComponent.RowCopy(sy, dy);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 行貼り付け
		/// </summary>
		///------------------------------------------------------------------------
		public void RowPaste(int dy)
		{
			// Pastes the engine's copied row at dy.
			coreComponent.RowPaste(dy);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列削除
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnDelete(int sx)
		{
			// Deletes one column at sx.
			coreComponent.ColumnDelete(sx, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列削除
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnDelete(int sx, int count)
		{
			// Deletes count columns starting at sx.
			coreComponent.ColumnDelete(sx, count);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列クリア
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnClear(int sx)
		{
			// Clears one column. Its position is kept.
			coreComponent.ColumnClear(sx, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列クリア
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnClear(int sx, int count)
		{
			// Clears count columns from sx.
			coreComponent.ColumnClear(sx, count);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列挿入
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnInsert(int sx)
		{
			// Inserts a single column at sx.
			coreComponent.ColumnInsert(sx, 1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列挿入
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnInsert(int sx, int count)
		{
			// Inserts count columns at sx.
			coreComponent.ColumnInsert(sx, count);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列挿入してコピーした列を貼り付ける
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnInsertCopied(int sx)
		{
			// Inserts one column and pastes the copied column into it. Only the paste's result
			// code is reported.
			coreComponent.ColumnInsert(sx, 1);
			coreComponent.ColumnPaste(sx);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列挿入してコピーした列を貼り付ける
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnInsertCopied(int sx, int count)
		{
			// Each inserted column from sx to sx + count - 1 receives the copied column. For
			// example, sx = 2 and count = 2 pastes into columns 2 and 3.
			coreComponent.ColumnInsert(sx, count);
			for (int i=0 ; i<count ; i++)
			{
				coreComponent.ColumnPaste(sx + i);
			}
			this.SetError(coreComponent.ErrorNo);
		}
	
		///------------------------------------------------------------------------
		/// <summary>
		/// 列コピー
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnCopy(int sx)
		{
			// Copy with -1 passed as the destination.
			coreComponent.ColumnCopy(sx, -1);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列コピー
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnCopy(int sx, int dx)
		{
			// Copies column sx using dx as the destination.
			coreComponent.ColumnCopy(sx, dx);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 列貼り付け
		/// </summary>
		///------------------------------------------------------------------------
		public void ColumnPaste(int dx)
		{
			// Pastes the copied column at dx and reports the result.
			coreComponent.ColumnPaste(dx);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷設定時に変数名が存在するか?
		/// </summary>
		///------------------------------------------------------------------------
		public bool VarCheck(string varName)
		{
			// Returns the engine's answer directly. ErrorNo is not updated.
			return coreComponent.VarCheck(varName);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 変数名が設定されているセルの位置を取得する
		/// </summary>
		///------------------------------------------------------------------------
		public Point GetVarNamePos(string varName, int index)
		{
			// The index selects among cells carrying the same variable name. The returned point
			// comes from the engine as it is, and its code becomes ErrorNo.
			Point p = coreComponent.VarNamePos(varName, index);
			this.SetError(coreComponent.ErrorNo);
			return p;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 名前が設定されているセルの位置を取得する
		/// </summary>
		///------------------------------------------------------------------------
		public Point GetNamePos(string cellName)
		{
			// Looks up a named cell's position and reports the engine's result.
			Point p = coreComponent.NamePos(cellName);
			this.SetError(coreComponent.ErrorNo);
			return p;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定した名前の範囲を返す
		/// </summary>
		///------------------------------------------------------------------------
		public CellPositionCollection GetRangeAddress(string name)
		{
			// A null result from the engine makes this method return null. Otherwise each area
			// becomes a CellPosition and the collection carries the name.
			Array nameRanges = coreComponent.NameRangePos(name);
			CellPositionCollection arPosition;
			if (nameRanges != null)
			{
				arPosition = new CellPositionCollection(name);
				CellPosition p;
				foreach (Rectangle rect in nameRanges)
				{
					// Only rectangles with all four values at -1 are skipped. For example, (1, 2,
					// -1, -1) is kept and (-1, -1, -1, -1) is dropped.
					if (rect.X != -1 || rect.Y != -1 || rect.Width != -1 || rect.Height != -1)
					{
						p
							= new CellPosition(rect.X,rect.Y,rect.Width,rect.Height);
						arPosition.Add(p);
					}
				}
			}
			else
			{
				arPosition = null;
			}
			this.SetError(coreComponent.ErrorNo);
			return arPosition;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 名前の範囲を変更する
		/// </summary>
		///------------------------------------------------------------------------
		public void ModifyRange(string name, CellPosition cellPosition, int modifyX, int modifyY)
		{
			Rectangle rectBase;
			Rectangle rectGoal;
			try
			{
				// CellPosition is converted to a Rectangle whose Width and Height hold the end
				// column and row, not sizes. A single cell at non-negative coordinates gets -1 for
				// both ends. A null position or an empty CellString sets NoneMemory and returns.
				if (cellPosition != null && cellPosition.CellString != "")
				{
					rectBase =
						new Rectangle(cellPosition.sx,
									  cellPosition.sy,
									  ((cellPosition.sx == cellPosition.ex) && (cellPosition.sy == cellPosition.ey) && (cellPosition.sx >= 0) && (cellPosition.sy >= 0)) ? -1 : cellPosition.ex,
									  ((cellPosition.sx == cellPosition.ex) && (cellPosition.sy == cellPosition.ey) && (cellPosition.sx >= 0) && (cellPosition.sy >= 0)) ? -1 : cellPosition.ey);

					// The goal shifts the end by modifyX and modifyY, starting from the start cell
					// when the end is -1. For example, a single cell (2, 3) with modifyX = 1 gives
					// goal (2, 3, 3, 3).
					rectGoal =
						new Rectangle(rectBase.X,
									  rectBase.Y,
									  (rectBase.Width == -1) ? rectBase.X + modifyX : rectBase.Width + modifyX,
									  (rectBase.Height == -1) ?  rectBase.Y + modifyY : rectBase.Height + modifyY);
				}
				else
				{
					this.SetError(ErrorNo.NoneMemory);
					return;
				}
			}
			catch
			{
				// Any exception while reading the CellPosition is reported as NoneMemory and
				// nothing is changed.
				this.SetError(ErrorNo.NoneMemory);
				return;
			}

			// If the shifted end still lies at or beyond the start on both axes, the area is
			// modified. Otherwise it is deleted. For example, (2, 3)-(5, 8) with modifyX = -4
			// gives an end column of 1, which is less than 2, so the area is removed.
			if (rectGoal.X <= rectGoal.Width && rectGoal.Y <= rectGoal.Height)
			{
				coreComponent.ModifyRange(name, rectBase, rectGoal);
			}
			else
			{
				// 指定した座標を含む名前定義情報を名前定義から削除する
				coreComponent.DeleteRange(name, rectBase);
			}
			// The result of whichever engine call ran becomes ErrorNo.
			this.SetError(coreComponent.ErrorNo);
		}
		///------------------------------------------------------------------------
		/// <summary>
		/// 名前に範囲を追加する
		/// </summary>
		///------------------------------------------------------------------------
		public void AppendRange(string name, CellPosition cellPosition)
		{
			Rectangle rect;
			try
			{
				// The same conversion as ModifyRange: end coordinates go into Width and Height,
				// and a non-negative single cell collapses to -1 ends.
				if (cellPosition != null && cellPosition.CellString != "")
				{
					rect =
						new Rectangle(cellPosition.sx,
									  cellPosition.sy,
									  ((cellPosition.sx == cellPosition.ex) && (cellPosition.sy == cellPosition.ey) && (cellPosition.sx >= 0) && (cellPosition.sy >= 0)) ? -1 : cellPosition.ex,
									  ((cellPosition.sx == cellPosition.ex) && (cellPosition.sy == cellPosition.ey) && (cellPosition.sx >= 0) && (cellPosition.sy >= 0)) ? -1 : cellPosition.ey);
				}
				else
				{
					this.SetError(ErrorNo.NoneMemory);
					return;
				}
			}
			catch
			{
				// Failures while building the rectangle are reported as NoneMemory.
				this.SetError(ErrorNo.NoneMemory);
				return;
			}

			// The rectangle is added as another area of the named range.
			coreComponent.AppendRange(name, rect);
			this.SetError(coreComponent.ErrorNo);
		}
		/// <summary>
		/// 名前定義からの削除
		/// </summary>
		/// <param name="name">名前</param>
		/// <param name="cellPosition">範囲の始点を指定する</param>
		public void DeleteRange(string name, CellPosition cellPosition)
		{
			Rectangle rect;
			try
			{
				// Unlike ModifyRange and AppendRange, a single cell collapses to -1 ends without
				// the non-negative check, so (-1, -1) to (-1, -1) also becomes (-1, -1, -1, -1).
				if (cellPosition != null && cellPosition.CellString != "")
				{
					rect =
					new Rectangle(cellPosition.sx,
								  cellPosition.sy,
								  (cellPosition.sx == cellPosition.ex) && (cellPosition.sy == cellPosition.ey) ? -1 : cellPosition.ex,
								  (cellPosition.sx == cellPosition.ex) && (cellPosition.sy == cellPosition.ey) ? -1 : cellPosition.ey);
				}
				else
				{
					this.SetError(ErrorNo.NoneMemory);
					return;
				}
			}
			catch
			{
				// Exceptions become NoneMemory, as in the other range methods.
				this.SetError(ErrorNo.NoneMemory);
				return;
			}
			// The engine removes the area identified by this rectangle from the named range.
			coreComponent.DeleteRange(name, rect);
			this.SetError(coreComponent.ErrorNo);
		}

		/// <summary>
		/// 指定した名前を削除する
		/// </summary>
		/// <param name="name">名前</param>
		public void DeleteName(string name)
		{
			// The one-argument form passes -2 as the index.
			coreComponent.DeleteName(name, -2);
			this.SetError(coreComponent.ErrorNo);
		}

		/// <summary>
		/// 指定した名前を削除する
		/// </summary>
		/// <param name="name">名前</param>
		/// <param name="index">削除する名前の番号(0開始)</param>
		public void DeleteName(string name, int index)
		{
			// The index counts from 0 among entries with the same name, per the parameter note.
			coreComponent.DeleteName(name, index);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		///	<summary>
		///	結合セルの範囲を取得する。
		///	</summary>
		///------------------------------------------------------------------------
		public CellPositionCollection GetMergeCells()
		{
			// A zero count returns null at once, without calling SetError, so ErrorNo keeps its
			// earlier value in that case.
			int nRangeCount = coreComponent.GetMergeCellCount();		// 結合セル数を取得
			if (nRangeCount == 0) return null;
			Rectangle[] specificCell = coreComponent.GetMergeCellScope();
			CellPositionCollection arPosition = new CellPositionCollection();
			CellPosition sss;

			// Each merged area's rectangle becomes a CellPosition with its four values taken as
			// they are.
			foreach (Rectangle rect in specificCell)
			{
				sss = new CellPosition(rect.X, rect.Y, rect.Width, rect.Height);
				arPosition.Add(sss);
			}

			this.SetError(coreComponent.ErrorNo);
			return arPosition;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 変数名が設定されているセルの位置を全て取得する
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public CellPositionCollection GetVarNames
		{
			get
			{
				// A null array from the engine gives null, and an empty array gives an empty
				// collection. Each entry is copied into a new CellPosition together with its
				// VarName.
				Array varPositions = coreComponent.GetVarNames();
				CellPositionCollection arPosition;
				if (varPositions != null)
				{
					arPosition = new CellPositionCollection();
					CellPosition p;
					int n = varPositions.Length;
					if (n > 0)
					{
						for (int i = 0; i < n; i++)
						{
							CellPosition cellPosition = (CellPosition)varPositions.GetValue(i);
							p
								= new CellPosition(cellPosition.sx, cellPosition.sy, cellPosition.ex, cellPosition.ey);
							p.VarName = cellPosition.VarName;
							arPosition.Add(p);
						}
					}
				}
				else
				{
					arPosition = null;
				}
				this.SetError(coreComponent.ErrorNo);
				return arPosition;
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷頁向き、拡大印刷率
		/// </summary>
		///------------------------------------------------------------------------
		public void Size(PageOrientation orientation, int scale, PaperKind paperSize)
		{
			// Orientation and paper size are cast to integers, and -2 fills the last slot that
			// this overload does not take.
			coreComponent.SetPageMode2((int)orientation, scale, (int)paperSize, -2);
			this.SetError(coreComponent.ErrorNo);
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷頁向き、拡大印刷率
		/// </summary>
		///------------------------------------------------------------------------
		public void Size(PaperKind paperSize)
		{
			// Only the paper size is given, and -2 fills the other three slots.
			coreComponent.SetPageMode2(-2, -2, (int)paperSize, -2);
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷頁向き、拡大印刷率
		/// </summary>
		///------------------------------------------------------------------------
		public void Size(PageOrientation orientation, PaperKind paperSize)
		{
			// Orientation and paper size, with -2 for the scale and last slots.
			coreComponent.SetPageMode2((int)orientation, -2, (int)paperSize, -2);
			this.SetError(coreComponent.ErrorNo);
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷頁向き、拡大印刷率
		/// </summary>
		///------------------------------------------------------------------------
		public void Size(int scale, PaperKind paperSize)
		{
			// Scale and paper size, with -2 for orientation and the last slot.
			coreComponent.SetPageMode2(-2, scale, (int)paperSize, -2);
			this.SetError(coreComponent.ErrorNo);
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 用紙サイズを任意の大きさで設定する
		/// </summary>
		///------------------------------------------------------------------------
		public void SizeFree(double width, double height, string paperName)
		{
			// Note the order: SetPaperSize receives height before width, so the swap from this
			// method's parameters is intentional to keep.
			coreComponent.SetPaperSize(height, width, paperName, "");
			this.SetError(coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 定義している名前の配列を返す
		/// </summary>
		///------------------------------------------------------------------------
		[Browsable(false)]
		public string[] RangeNames
		{
			get
			{
				// Two passes drop null and empty names. The first counts survivors and the second
				// copies them. For example, {"A", "", null, "B"} gives {"A", "B"}. When nothing
				// survives, or the engine returns null, the result is null rather than an empty
				// array.
				Array oriArray = this.coreComponent.RangeNames();
				string[] retArray = null;
				if (oriArray != null)
				{
					int cnt = 0;
					for (int i = 0; i < oriArray.Length; i++)
					{
						if (oriArray.GetValue(i) != null && oriArray.GetValue(i).ToString() != "")
						{
							cnt++;
						}
					}

					if (cnt > 0)
					{
						retArray = new string[cnt];
						cnt = 0;
						for (int i = 0; i < oriArray.Length; i++)
						{
							if (oriArray.GetValue(i) != null && oriArray.GetValue(i).ToString() != "")
							{
								retArray[cnt] = oriArray.GetValue(i).ToString();
								cnt++;
							}
						}
					}
				}
				else
				{
					retArray = null;
				}
				return retArray;
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート番号のシート名を返す
		/// </summary>
		///------------------------------------------------------------------------
		public string SheetName2(int sheetNo)
		{
			// Returns the engine's name for the given sheet number without error reporting.
			return this.coreComponent.SheetName2(sheetNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 指定したシート名のシート番号を返す
		/// </summary>
		/// <param name="sheetName">シート名</param>
		/// <returns>シート番号</returns>
		///------------------------------------------------------------------------
		public int SheetNo2(string sheetName)
		{
			// Returns the engine's number for a sheet name. The SheetName setter treats zero or
			// more as meaning that the name exists.
			return this.coreComponent.SheetNo2(sheetName);
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// シートのデータ範囲の左下を返す
		/// </summary>
		///------------------------------------------------------------------------
		public Point GetMaxData()
		{
			// The parameterless form asks for the LowerLeft end point.
			Point p = this.coreComponent.MaxData(MaxEndPoint.LowerLeft);
			this.SetError(this.coreComponent.ErrorNo);
			return p;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートのデータ範囲の指定した端点を返す
		/// </summary>
		///------------------------------------------------------------------------
		public Point GetMaxData(MaxEndPoint maxEndPoint)
		{
			// Returns the requested end point of the data range and reports the engine's code.
			Point p = this.coreComponent.MaxData(maxEndPoint);
			this.SetError(this.coreComponent.ErrorNo);
			return p;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートの最大範囲の端点を返す
		/// </summary>
		///------------------------------------------------------------------------
		public Point GetMaxArea()
		{
			// The parameterless form defaults to UpperLeft, unlike GetMaxData.
			Point p = this.coreComponent.MaxArea(MaxEndPoint.UpperLeft);
			this.SetError(this.coreComponent.ErrorNo);
			return p;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// シートの最大範囲の指定した端点を返す
		/// </summary>
		///------------------------------------------------------------------------
		public Point GetMaxArea(MaxEndPoint maxEndPoint)
		{
			// Returns the chosen end point of the maximum area.
			Point p = this.coreComponent.MaxArea(maxEndPoint);
			this.SetError(this.coreComponent.ErrorNo);
			return p;
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷範囲を設定する
		/// </summary>
		///------------------------------------------------------------------------
		public void PrintArea(int sx, int sy, int ex, int ey)
		{
			// Arguments are in column, row, column, row order: start then end.
			this.coreComponent.PrintArea(sx, sy, ex, ey);
			this.SetError(this.coreComponent.ErrorNo);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 印刷タイトルの行、列を設定する
		/// </summary>
		///------------------------------------------------------------------------
		public void PrintTitle(int sy, int ey, int sx, int ex)
		{
			// Rows come first here (sy, ey), then columns (sx, ex), unlike PrintArea's order.
			this.coreComponent.PrintTitle(sy, ey, sx, ex);
			this.SetError(this.coreComponent.ErrorNo);
		}
		#endregion

		#region 非公開メンバ

		#region 公開できないプロパティ
		///------------------------------------------------------------------------
		/// <summary>
		/// コアコンポーネントを取得する
		/// </summary>
		///------------------------------------------------------------------------
		internal CoreComponent CoreComponent
		{
			// Gives other classes in the assembly direct access to the engine, bypassing this
			// wrapper's error reporting.
			get { return this.coreComponent; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF形式出力用タイトルを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfTitle
		{
			// Write-only PDF metadata that is copied into PdfCreator at close time. The field's
			// default comes from ProductName.
			set { this.pdfTitle = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF形式出力用作成者を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfAuthor
		{
			// The author field defaults to CompanyName until set.
			set { this.pdfAuthor = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF形式出力用件名を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfSubject
		{
			// The subject defaults to an empty string.
			set { this.pdfSubject = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF形式出力用アプリケーションを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfApplication
		{
			// The application metadata, copied to each PdfCreator.
			set { this.pdfApplication = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF形式出力用PDF作成アプリケーションを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfProducer
		{
			// The producer metadata, defaulting to ProductName.
			set { this.pdfProducer = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 画像ファイル形式(jpeg,png)を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal ImageType PdfImageType
		{
			// The image format used for figures in the PDF.
			set { this.pdfImageType = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF埋め込みフォント名を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string[] PdfEmbedFonts
		{
			set
			{
				if (value != null)
				{
					// A non-null array is copied into a new array, so later changes to the
					// caller's array do not reach this object. A null value is ignored and the
					// previous list is kept.
					this.pdfEmbedFonts = new string[value.Length];
					value.CopyTo(this.pdfEmbedFonts, 0);
				}
			}
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 出力品質を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal int PdfQuality
		{
			// The quality value is stored as given; the field starts at 960.
			set { this.pdfQuality = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// パターン出力品質を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal int PdfPatternQuality
		{
			// The pattern quality, starting at 96, is passed to PdfCreator as it is.
			set { this.pdfPatternQuality = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 円記号を置き換えてPdfを作成するか
		/// </summary>
		///------------------------------------------------------------------------
		internal bool PdfIsReplaceYenSign
		{
			// Defaults to true in the field and maps to PdfCreator's IsReplaceYenSign.
			set { this.isReplaceYenSign = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時のオーナーパスワードを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfOwnerPassword
		{
			// Stored as given and copied into PdfCreator. No check is made here.
			set { this.pdfOwnerPassword = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時のユーザーパスワードを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal string PdfUserPassword
		{
			// The user password for the PDF, copied into each PdfCreator.
			set { this.pdfUserPassword = value; }
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時の暗号化アルゴリズムを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal PdfEncryptionType PdfEncryptionType
		{
			// The encryption type, which starts as Rc4128.
			set { this.pdfEncryptionType = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時のパスワードに該当した場合の操作に対する権限を設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal PdfPermit PdfPermit
		{
			// The permission flags applied with the passwords.
			set { this.pdfPermit = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時の外部EUDCフォントファイルを指定するプロパティ
		/// 0は使用するフォントの指定、1はフォントファイルの位置を指定（それぞれの配列で指定）
		/// </summary>
		///------------------------------------------------------------------------
		internal string[][] PdfEUDCFiles
		{
			set
			{
				if (value != null)
				{
					// Only the outer array is copied, so the inner arrays are still shared with
					// the caller. Per the field's note, index 0 lists fonts and index 1 lists file
					// locations. Null is ignored.
					this.pdfEudcFiles = new string[value.Length][];
					value.CopyTo(this.pdfEudcFiles, 0);
				}
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 旧式のフォント指定を行う
		/// </summary>
		///------------------------------------------------------------------------
		internal bool PdfIsRegacyFontStyle
		{
			// A readable and writable flag that is passed to PdfCreator's PdfIsRegacyFontStyle.
			get { return this.isRegacyFontStyle; }
			set { this.isRegacyFontStyle = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF変換時印刷範囲を元にExcelを再構成するモードを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal bool ApplyPrintArea
		{
			// Copied into PdfCreator's ApplyPrintArea at each PDF close.
			set { applyPrintArea = value; }
		}
				
		///------------------------------------------------------------------------
		/// <summary>
		/// PDFの出力モードを設定する
		/// </summary>
		///------------------------------------------------------------------------
		internal StreamMode PdfStreamMode
		{
			// The stream mode given to every PdfCreator constructor.
			set { this.pdfStreamMode = value; }
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF変換開始前に強制アップデートを行うか
		/// </summary>
		///------------------------------------------------------------------------
		internal bool PdfReCalcValue
		{
			// Maps to PdfCreator's ApplyFormula when a PDF is built.
			get { return pdfReCalcValue; }
			set { pdfReCalcValue = value; }
		}
		#endregion

		#region 生成器内部用プロパティ
		/// <summary>
		/// Copied to HtmlCreator.EditMode. The value 2 also turns on the defined-names fallback in
		/// every HTML export.
		/// </summary>
		internal int EditMode
		{
			set { this.editMode = value; }
		}
		
		/// <summary>
		/// The HTML table scale, which starts at 100.
		/// </summary>
		internal int TableScale
		{
			set { this.tableScale = value; }
		}
		
		/// <summary>
		/// The page zoom copied to each HtmlCreator.
		/// </summary>
		internal int PageZoom
		{
			set { this.pageZoom = value; }
		}
		
		/// <summary>
		/// A rectangle of margins, initially (1, 0, 0, 0), passed through as it is.
		/// </summary>
		internal Rectangle TableMargin
		{
			set { this.tableMargin = value; }
		}
		
		/// <summary>
		/// Stored here and passed to the creator's DateFomart member.
		/// </summary>
		internal int DateFormat
		{
			set { this.dateFormat = value; }
		}
		
		/// <summary>
		/// The names whose areas are resolved with NameRangePos at export time.
		/// </summary>
		internal string[] NamedCells
		{
			set { this.namedCells = value; }
		}
		
		/// <summary>
		/// Reference sheet names handed to the HTML creator as they are.
		/// </summary>
		internal string[] RefSheets
		{
			set { this.refSheets = value; }
		}
		
		internal Size TableSize
		{
			// Returns an empty Size until an HTML export or GetHtml has created htmlCreator. After
			// that it reflects the most recent creator.
			get { return (htmlCreator == null) ? (new Size()) : (htmlCreator.TableSize); }
		}

		internal bool ReCalcValue
		{
			// The HTML recalculation flag. It is separate from pdfReCalcValue.
			get { return this.reCalcValue; }
			set { this.reCalcValue = value; }
		}

		internal Color ErrorFormulaCellColor
		{
			// The colour for formula-error cells, which starts as Gray.
			set { this.errorFormulaCellColor = value; }
		}

		internal string ImagePath
		{
			// The image output path, which starts as an empty string.
			set { this.imagePath = value; }
		}

		internal DocType DocType
		{
			// The document type given to HtmlCreator, which starts as Xlsx.
			set { this.docType = value; }
		}

		internal string ScriptPath
		{
			// The script and CSS search path, which starts as "./Scripts/".
			set { this.scriptPath = value; }
		}

		internal string HtmlTitle
		{
			// The HTML title, which defaults to ProductName.
			set { this.htmlTitle = value; }
		}
		#endregion

		#region 生成器内部用メソッド
		internal void AddHeader(string header)
		{
			// Queues a header string. The queue is passed to the next HTML export and then
			// cleared.
			htmlHeader.Add(header);
		}
		
		internal void SetError(ErrorNo errorNo)
		{
			// ErrorNo is overwritten on every call, so a Normal code clears an earlier error. The
			// Error event fires only for codes other than Normal.
			this.errorNo = errorNo;
			if (errorNo != ErrorNo.Normal)
			{
				CreatorErrorEventArgs e = new CreatorErrorEventArgs(errorNo);
				this.OnError(e);
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 表形式画像を追加する
		/// </summary>
		///------------------------------------------------------------------------
		internal void AddCanvasImage(Image image, int offsetX, int offsetY, int width, int height)
		{
			// Records the engine's current cell position, the image as bytes from ImageConverter,
			// its runtime type, the offsets and size, and the SheetNo-cached sheet number. The
			// entry is queued in canvasImages, which the next PDF close passes to PdfCreator and
			// then clears.
			CanvasImage temp = new CanvasImage();
			this.coreComponent.GetCurrentPos(ref temp.x, ref temp.y);
			temp.imageBinary = (byte[])((new ImageConverter()).ConvertTo(image, typeof(byte[])));
			temp.imageType = (image.GetType());
			temp.offsetX = (offsetX);
			temp.offsetY = (offsetY);
			temp.width = (width);
			temp.height = (height);
			temp.sheetNo = (this.sheetNo);
			canvasImages.Add(temp);
		}

		#endregion

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel作成クラスを初期化する
		/// </summary>
		///------------------------------------------------------------------------
		private void Initialize()
		{
			// The design-mode check is repeated here even though both constructors already test
			// it. The Cell and option objects all receive this instance.
			if (!this.DesignMode)
			{
				coreComponent = new CoreComponent();
				this.cell = new Cell(this);
				this.pdfOption = new PdfOption(this);
				this.htmlOption = new HtmlOption(this);
			}
		}


		#region サポートメソッド



		///------------------------------------------------------------------------
		/// <summary>
		/// HTMLを取得する
		/// </summary>
		///------------------------------------------------------------------------
		public string GetHtml()
		{
			// Renders with a fixed default table name.
			return this.GetHtml("excelcreator");
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// HTMLを取得する
		/// </summary>
		///------------------------------------------------------------------------
		public string GetHtml(string tableName)
		{
			// A new HtmlCreator replaces any earlier one on each call, backed by the engine object
			// that matches ExcelFileType.
			if (this.coreComponent.ExcelFileType == ExcelFileType.Xls) this.htmlCreator = new HtmlCreator(this.coreComponent.XlsCore);
			else this.htmlCreator = new HtmlCreator(this.coreComponent.XlsxCore);

			// Copies the same HTML settings as the close-time exports.
			this.htmlCreator.DocType = this.docType;
			this.htmlCreator.HtmlTitle = this.htmlTitle;
			this.htmlCreator.ScriptPath = this.scriptPath;
			this.htmlCreator.AddHeader(this.htmlHeader);
			this.htmlCreator.EditMode = this.editMode;
			this.htmlCreator.TableScale = this.tableScale;
			this.htmlCreator.PageZoom = this.pageZoom;
			this.htmlCreator.TableMargin = this.tableMargin;
			this.htmlCreator.DateFomart = this.dateFormat;
			this.htmlCreator.ErrorFormulaCellColor = this.errorFormulaCellColor;
			this.htmlCreator.ImagePath = this.imagePath;

			// In edit mode 2, an empty name list is replaced with all defined names.
			string[] namedCells = this.namedCells;
			if (this.editMode == 2)
			{
				if (namedCells == null || namedCells.Length == 0)
					namedCells = coreComponent.RangeNames();
			}
			// Gathers the rectangles of each listed name into one array for the creator.
			if (namedCells != null && namedCells.Length > 0)
			{
				// 名前定義対応
				System.Collections.Generic.List<System.Drawing.Rectangle> range
					= new System.Collections.Generic.List<Rectangle>(namedCells.Length);

				foreach (string sName in namedCells)
				{
					System.Drawing.Rectangle[] areaRange = this.coreComponent.NameRangePos(sName);
					if (areaRange != null)
					{
						foreach (System.Drawing.Rectangle rect in areaRange)
						{
							range.Add(rect);
						}
					}
				}
				this.htmlCreator.NamedCells = range.ToArray();
			}
			this.htmlCreator.RefSheets = refSheets;
			this.htmlCreator.ReCalcValue = this.reCalcValue;
			// GetHtml is the only export that applies LimitCellPosition.
			this.htmlCreator.LimitCellPosition = this.limitCellPosition;
			// The header queue is cleared before rendering. The queued strings were already passed
			// to the creator above, and later exports will not see them.
			this.htmlHeader.Clear();

			// Returns the rendered HTML for the given table name. No error code is reported.
			return this.htmlCreator.GetHtml(tableName);
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// 既定のHTMLを取得する
		/// </summary>
		/// <returns>HTML</returns>
		///------------------------------------------------------------------------
		public string GetDefaultHtml()
		{
			// The HtmlCreator is built without any engine object, and it replaces the stored
			// creator, so TableSize then reflects this default one.
			this.htmlCreator = new HtmlCreator();
			return this.htmlCreator.GetDefaultHtml();
		}
		
		///------------------------------------------------------------------------
		/// <summary>
		/// リソースの解放
		/// </summary>
		///------------------------------------------------------------------------
		protected override void Dispose(bool disposing)
		{
			// Managed cleanup runs only when disposing is true. Each member is checked for null
			// because design-mode instances never create the engine.
			if(disposing)
			{
				if(components != null) components.Dispose();
				if(coreComponent != null) coreComponent.Dispose();
				if (htmlCreator != null) htmlCreator.Dispose();
			}
			base.Dispose(disposing);
		}
		#endregion

		#region フィールド

		#region 構築・破棄 (Designer によって生成されました。)
		/// <summary>
		/// The container created by InitializeComponent and disposed in Dispose.
		/// </summary>
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Only creates the components container. Both constructors call it before Initialize.
		/// </summary>
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
		#endregion		

		///------------------------------------------------------------------------
		/// <summary>
		/// コアコンポーネント
		/// </summary>
		///------------------------------------------------------------------------
		private CoreComponent coreComponent;

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML作成コンポーネント
		/// </summary>
		///------------------------------------------------------------------------
		private HtmlCreator htmlCreator;

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML作成コンポーネントの表形式スケール
		/// </summary>
		///------------------------------------------------------------------------
		private int tableScale = 100;

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML作成コンポーネントの表形式余白
		/// </summary>
		///------------------------------------------------------------------------
		private System.Drawing.Rectangle tableMargin = new Rectangle(1, 0, 0, 0);

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML作成コンポーネントの出力セル位置の限定
		/// </summary>
		///------------------------------------------------------------------------
		private System.Drawing.Point limitCellPosition = new Point(-1, -1);

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML作成コンポーネントの数式エラーセルの色
		/// </summary>
		///------------------------------------------------------------------------
		private System.Drawing.Color errorFormulaCellColor = Color.Gray;

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML作成コンポーネントの画像出力パス
		/// </summary>
		///------------------------------------------------------------------------
		private string imagePath = "";

		///------------------------------------------------------------------------
		/// <summary>
		/// 編集モード
		/// </summary>
		///------------------------------------------------------------------------
		private int editMode;

		///------------------------------------------------------------------------
		/// <summary>
		/// ページズームサイズ
		/// </summary>
		///------------------------------------------------------------------------
		private int pageZoom;

		///------------------------------------------------------------------------
		/// <summary>
		/// 日付フォーマット
		/// </summary>
		///------------------------------------------------------------------------
		private int dateFormat;

		///------------------------------------------------------------------------
		/// <summary>
		/// 画面に表示するセルの定義名
		/// </summary>
		///------------------------------------------------------------------------
		private string[] namedCells;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 参照シート名
		/// </summary>
		///------------------------------------------------------------------------
		private string[] refSheets;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// 数式強制更新フラグ
		/// </summary>
		///------------------------------------------------------------------------
		private bool reCalcValue;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// セル情報
		/// </summary>
		///------------------------------------------------------------------------
		private Cell cell;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF出力情報
		/// </summary>
		///------------------------------------------------------------------------
		private PdfOption pdfOption;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// HTML出力情報
		/// </summary>
		///------------------------------------------------------------------------
		private HtmlOption htmlOption;

		///------------------------------------------------------------------------
		/// <summary>
		/// スケール描画を二倍で描画するか
		/// </summary>
		///------------------------------------------------------------------------
		private bool doubleMode;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF図形出力画像形式(jpeg,png)
		/// </summary>
		///------------------------------------------------------------------------
		private ImageType pdfImageType;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF埋め込みフォント名
		/// </summary>
		///------------------------------------------------------------------------
		private string[] pdfEmbedFonts;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時の旧式のフォント指定
		/// </summary>
		///------------------------------------------------------------------------
		private bool isRegacyFontStyle;

		///------------------------------------------------------------------------
		/// <summary>
		/// ExcelをPDF化するときにExcelの印刷範囲をExcelに適用するモード
		/// </summary>
		///------------------------------------------------------------------------
		private bool applyPrintArea;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF出力をメモリ上のみで行うか
		/// </summary>
		///------------------------------------------------------------------------
		private StreamMode pdfStreamMode;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時のオーナーパスワード
		/// </summary>
		///------------------------------------------------------------------------
		private string pdfOwnerPassword;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時のユーザーパスワード
		/// </summary>
		///------------------------------------------------------------------------
		private string pdfUserPassword;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時の暗号化アルゴリズム
		/// </summary>
		///------------------------------------------------------------------------
		private PdfEncryptionType pdfEncryptionType = PdfEncryptionType.Rc4128;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時のパスワードに該当した場合の操作に対する権限
		/// </summary>
		///------------------------------------------------------------------------
		private PdfPermit pdfPermit;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF作成時外部EUDCフォントファイルを指定するプロパティ
		/// 0は使用するフォントの指定、1はフォントファイルの位置を指定（それぞれの配列で指定）
		/// </summary>
		///------------------------------------------------------------------------
		private string[][] pdfEudcFiles;

		///------------------------------------------------------------------------
		/// <summary>
		/// Excel シート番号
		/// </summary>
		///------------------------------------------------------------------------
		private int sheetNo;

		///------------------------------------------------------------------------
		/// <summary>
		/// PDF変換開始前に表示形式を再設定するか
		/// </summary>
		///------------------------------------------------------------------------
		private bool pdfReCalcValue;

		///------------------------------------------------------------------------
		/// <summary>
		/// スケールモード
		/// </summary>
		///------------------------------------------------------------------------
		private ScaleMode scaleMode = ScaleMode.Standard;

		/// <summary>
		/// The backing delegate for the Error event, updated by the lock-free add and remove
		/// accessors.
		/// </summary>
		private CreatorErrorEventHandler errorHandler;
		/// <summary>
		/// The PDF metadata defaults are taken from the ProductName and CompanyName constants at
		/// the end of the class.
		/// </summary>
		private string pdfTitle = ProductName;
		private string pdfAuthor = CompanyName;
		private string pdfSubject = "";
		private string pdfApplication = ProductName;
		private string pdfProducer = ProductName;
		/// <summary>
		/// The starting PDF quality values, passed to PdfCreator until the internal setters change
		/// them.
		/// </summary>
		private int pdfQuality = 960;
		private int pdfPatternQuality = 96;
		/// <summary>
		/// Yen-sign replacement is on until PdfIsReplaceYenSign sets it to false.
		/// </summary>
		private bool isReplaceYenSign = true;

		///------------------------------------------------------------------------
		/// <summary>
		/// 現在作業中のWorkbook操作のためのハンドル
		/// </summary>
		///------------------------------------------------------------------------
		private int hBook = -1;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// テンポラリフォルダ
		/// </summary>
		///------------------------------------------------------------------------
		private string temporaryPath = "";
		
		///------------------------------------------------------------------------
		/// <summary>
		/// エラー番号
		/// </summary>
		///------------------------------------------------------------------------
		private ErrorNo errorNo;

		///------------------------------------------------------------------------
		/// <summary>
		/// 帳票に画像を登録するリスト
		/// </summary>
		///------------------------------------------------------------------------
		private List<CanvasImage> canvasImages = new List<CanvasImage>();

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML版での元ファイルの種類
		/// </summary>
		///------------------------------------------------------------------------
		private DocType docType = DocType.Xlsx;

		///------------------------------------------------------------------------
		/// <summary>
		/// JavaScript、CSSの検索位置
		/// </summary>
		///------------------------------------------------------------------------
		private string scriptPath = "./Scripts/";

		///------------------------------------------------------------------------
		/// <summary>
		/// HTML用変換ファイル名
		/// </summary>
		///------------------------------------------------------------------------
		private string htmlTitle = ProductName;
		
		///------------------------------------------------------------------------
		/// <summary>
		/// HTMLドキュメントのヘッド部分に書くスクリプト
		/// </summary>
		///------------------------------------------------------------------------
		private List<string> htmlHeader = new List<string>();
		#endregion

		#region イベント定義
		///------------------------------------------------------------------------
		/// <summary>
		/// エラーイベントハンドラ定義
		/// </summary>
		///------------------------------------------------------------------------
		public event CreatorErrorEventHandler Error
		{
			add
			{
				// Builds the combined delegate and swaps it in with CompareExchange. If another
				// thread changed errorHandler between the read and the swap, the returned value
				// differs from compareHandler and the loop retries with the newer list, so no
				// subscription is lost.
				CreatorErrorEventHandler events = errorHandler;
				CreatorErrorEventHandler compareHandler;
				do
				{
					compareHandler = events;
					CreatorErrorEventHandler newEvents = (CreatorErrorEventHandler)System.Delegate.Combine(compareHandler, value);
					events = System.Threading.Interlocked.CompareExchange(ref errorHandler, newEvents, compareHandler);
				}
				while (events != compareHandler);
			}
			remove
			{
				// The same retry loop as add, using Delegate.Remove, so concurrent unsubscriptions
				// do not overwrite each other.
				CreatorErrorEventHandler events = errorHandler;
				CreatorErrorEventHandler compareHandler;
				do 
				{
					compareHandler = events;
					CreatorErrorEventHandler newEvents = (CreatorErrorEventHandler)System.Delegate.Remove(compareHandler, value);
					events = System.Threading.Interlocked.CompareExchange(ref errorHandler, newEvents, compareHandler);
				}
				while (events != compareHandler);
			}
		}

		///------------------------------------------------------------------------
		/// <summary>
		/// エラーイベントを発生させる処理
		/// </summary>
		///------------------------------------------------------------------------
		protected virtual void OnError(CreatorErrorEventArgs e)
		{
			// Invoked by SetError for codes other than Normal. Being protected virtual, a derived
			// class can override it to see every error before handlers run.
			if (errorHandler != null)
			{
				errorHandler(this, e);
			}
		}
		#endregion
		#endregion

        /// <summary>
        /// These constants supply the defaults for pdfTitle, pdfApplication, pdfProducer, htmlTitle
        /// and pdfAuthor, so changing them changes those defaults for every new instance.
        /// </summary>
        private const string ProductName = "ExcelCreator 2016";
        private const string CompanyName = "JalvoRia Corp.";
    }
}
