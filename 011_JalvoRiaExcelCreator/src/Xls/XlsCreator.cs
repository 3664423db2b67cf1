/*
 * Wraps a spreadsheet engine object, xlsCore, in a designer component. Almost every public member
 * forwards to xlsCore and then passes xlsCore.ErrorNo to SetError, which stores the code and
 * raises Error when it is not NoError. Books are opened in one of two ways: the plain
 * Open/Create/Read methods record a handle in hBook, while the Ex methods return a bookInfo object
 * that the caller later gives to SelectBook and CloseBookEx. PDF and HTML export settings wait in
 * fields, filled through the internal setters, until a CloseBook or CloseBookEx overload builds a
 * PdfCreator or HtmlCreator from them. Images added with AddCanvasImage pile up until a PDF export
 * uses and clears them.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Threading;
using System.Globalization;
using JalvoRia.ExcelCreator.Xls.Properties;
using JalvoRia.ExcelCreator;
using JalvoRia.ExcelCreator.Design;
using System.Collections.Generic;

namespace JalvoRia.ExcelCreator.Xls
{
	/// <summary>
	/// XlsCreator の概集の説明です。
	/// </summary>
	[ToolboxBitmap(typeof(XlsCreator), "Xls.16.v10.bmp")]
	public partial class XlsCreator : System.ComponentModel.Component
	{
		//製品名
		private const string productName = "ExcelCreator 2016";

		//会社名
		private const string companyName = "Sample Vendor Inc.";

		// XlsCore / HtmlCreator
		private XlsCore xlsCore;
		/// <summary>
		/// Each CloseBook or CloseBookEx overload that writes HTML replaces this with a new
		/// instance, and the instance is kept afterwards. That lets TableSize report the most
		/// recent export. It stays null until the first HTML export.
		/// </summary>
		private HtmlCreator htmlCreator;
		// Html専用パラメータ
		private int editMode;
		/// <summary>
		/// Passed unchanged to HtmlCreator.DateFomart on every HTML export.
		/// </summary>
		private int dateFormat;
		/// <summary>
		/// Range names to mark for editing in HTML export. Every export copies this into a local
		/// first, so the all-names fallback used in edit mode 2 never overwrites the field itself.
		/// </summary>
		private string[] namedCells;
		/// <summary>
		/// Handed to HtmlCreator.RefSheets as it is, with no copy or check here.
		/// </summary>
		private string[] refSheets;
		/// <summary>
		/// Recalculation flag used only by the HTML path. PDF exports read pdfReCalcValue instead.
		/// </summary>
		private bool reCalcValue;
		// その他パラメータ
		private JalvoRia.ExcelCreator.Xls.Cell cell;
		/// <summary>
		/// Built in Initialize with a reference back to this component. Like xlsCore, it stays null
		/// when Initialize is skipped in design mode.
		/// </summary>
		private PdfOption pdfOption;
		/// <summary>
		/// Built in Initialize alongside pdfOption and returned by the Html property.
		/// </summary>
		private HtmlOption htmlOption;
		/// <summary>
		/// HTML table scale, 100 by default, copied to HtmlCreator.TableScale.
		/// </summary>
		private int tableScale = 100;
		/// <summary>
		/// Default margin handed to HtmlCreator until the TableMargin setter replaces it.
		/// </summary>
		private Rectangle tableMargin = new Rectangle(1, 0, 0, 0);
		private Size tableSize = new Size();
		/// <summary>
		/// Holds the last code given to SetError. Every wrapped call overwrites it, including with
		/// NoError, so it only describes the most recent operation.
		/// </summary>
		private ErrorNo errorNo;
		/// <summary>
		/// Colour handed to HtmlCreator for formula cells, Gray until ErrorFormulaCellColor is set.
		/// </summary>
		private Color errorFormulaCellColor = Color.Gray;
		/// <summary>
		/// Passed to HtmlCreator.ImagePath on every HTML export.
		/// </summary>
		private string imagePath = "";
		// Xls内部パラメータ
		private VarInsertMode varInsertMode;
		// BookSpecify用
		private ScaleMode scaleMode = ScaleMode.Both;
		/// <summary>
		/// Copied onto every PdfCreator. Unlike most settings, it is never sent to xlsCore.
		/// </summary>
		private bool doubleMode = false;

		// その他パラメータ
		private ImageType pdfImageType;
		/// <summary>
		/// Stays null until the PdfEmbedFonts setter stores a copy of a non-null array.
		/// </summary>
		private string[] pdfEmbedFonts;
		/// <summary>
		/// These document-information defaults go onto every PdfCreator until the internal setters
		/// replace them.
		/// </summary>
		private string pdfTitle = "ExcelCreator 2016";
		private string pdfAuthor = "Sample Vendor Inc.";
		private string pdfSubject = "";
		private string pdfApplication = "ExcelCreator 2016";
		private string pdfProducer = "ExcelCreator 2016";
		/// <summary>
		/// Both quality values are copied as they are to PdfCreator.PdfQuality and
		/// PdfPatternQuality. Their meaning is decided there.
		/// </summary>
		private int pdfQuality = 960;
		private int pdfPatternQuality = 96;
		/// <summary>
		/// Default true, copied to PdfCreator.IsReplaceYenSign for every PDF.
		/// </summary>
		private bool isReplaceYenSign = true;
		private bool isRegacyFontStyle = false;
		/// <summary>
		/// Copied to PdfCreator.ApplyPrintArea. It stays false unless the internal setter changes
		/// it.
		/// </summary>
		private bool applyPrintArea = false;
		/// <summary>
		/// Passed to the PdfCreator constructor. It is separate from the StreamMode property, which
		/// configures xlsCore instead.
		/// </summary>
		private StreamMode pdfStreamMode;
		/// <summary>
		/// The owner and user passwords both start null. They travel to PdfCreator together with
		/// the encryption type and the permissions.
		/// </summary>
		private string pdfOwnerPassword;
		private string pdfUserPassword;
		/// <summary>
		/// Set only through PdfEUDCFiles, which copies the outer array.
		/// </summary>
		private string[][] pdfEudcFiles;
		private PdfPermit pdfPermit;
		/// <summary>
		/// AES-128 is the default encryption type handed to every PdfCreator.
		/// </summary>
		private PdfEncryptionType pdfEncryptionType = PdfEncryptionType.Aes128;
		/// <summary>
		/// PDF-only recalculation flag, copied to PdfCreator.ApplyFormula.
		/// </summary>
		private bool pdfReCalcValue;

		// ブック・シート
		private int hBook = -1;
		/// <summary>
		/// Local copy of the last value assigned to SheetNo, starting at 0. AddCanvasImage stamps
		/// it on each image.
		/// </summary>
		private int sheetNo;
		/// <summary>
		/// Mirror of the value last given to TemporaryPath, so the getter can answer without asking
		/// xlsCore.
		/// </summary>
		private string temporaryPath = "";

		/// <summary>
		/// Only the designer container. Dispose releases it, but not xlsCore.
		/// </summary>
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Raised synchronously by SetError for every code other than NoError.
		/// </summary>
		public event CreatorErrorEventHandler Error;

		/// <summary>
		/// Errorイベントを発生させます。
		/// </summary>
		/// <param name="e">イベントのデータ</param>
		protected virtual void OnError(CreatorErrorEventArgs e)
		{
			// Handlers run inside whichever wrapped call produced the error, before that call
			// returns to its caller.
			if(Error != null)
				Error(this, e);
		}

		/// <summary>
		/// Without a container the component has no Site, so DesignMode is false here and
		/// Initialize always creates xlsCore and the helper objects.
		/// </summary>
		public XlsCreator()
		{
			InitializeComponent();

			if (!DesignMode) Initialize();
		}

		/// <summary>
		/// container.Add sites the component before DesignMode is checked, so DesignMode can be
		/// true here. In that case Initialize is skipped and xlsCore stays null, and members that
		/// reach xlsCore without their own DesignMode check would throw NullReferenceException.
		/// </summary>
		public XlsCreator(System.ComponentModel.IContainer container)
		{
			///
			/// Windows.Forms クラス コンポーネント デザイナ サポートに必要です。
			///
			container.Add(this);
			InitializeComponent();

			if (!DesignMode) Initialize();
		}

		#region Component 設計機能で生成されたコード
		/// <summary> 
		/// コンポーネント設計機能のサポートに必要なメソッドです。
		///		このメソッドの内容を変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
		#endregion
		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			// Only the designer container is released when disposing. base.Dispose runs on both
			// the explicit and the finalizer path.
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region パブリックメンバー変数
		/// <summary>
		/// 1ワード変数で使用の先頭キーワード文字列を変更する。
		/// (デフォルト文字は "**")
		/// </summary>
		[Category("オプション")]
		[Description("変数名の先頭キーワード文字列を設定します。")]
		[DefaultValue("**")]
		public string Keyword
		{
			set 
			{
				// Forwarded without SetError, so ErrorNo keeps whatever the previous operation
				// left.
				xlsCore.Keyword = value;
			}
		}

		/// <summary>
		/// 操作対象のシートを指定する
		/// </summary>
		[Browsable(false)]
		public int SheetNo
		{
			set 
			{
				// The chained assignment stores the value both in xlsCore and in the local
				// sheetNo. The local copy is updated even when xlsCore then reports an error for
				// that number.
				xlsCore.SheetNo = sheetNo = value;
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// 参照先のシートを指定する
		/// </summary>
		[Browsable(false)]
		public string RefSheet
		{
			set 
			{
				// The reference is handed to xlsCore, and only its error code comes back here.
				xlsCore.RefSheet = value;
				SetError(xlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// シート名を設定する。
		///	</summary>
		[Browsable(false),ReadOnly(true)]
		public string SheetName
		{
			get
			{
				return (string)xlsCore.SheetName.Clone();
			}
			set 
			{
				// Names must be 1 to 31 characters long. An empty string, or one of 32 or more
				// characters, sets Param and leaves the sheet unchanged. A null value throws
				// NullReferenceException when Length is read.
				if(value.Length<1 || value.Length>=32) 
				{
					SetError(ErrorNo.Param);	
					return;
				}
				// A name may not start or end with an apostrophe, either ASCII or U+2019. One
				// inside the name passes: "Bob's" is accepted, "'Bob" is rejected with Param.
				if(value[0]=='\'' || value[value.Length-1]=='\'' || value[0]=='’' || value[value.Length-1]=='’') 
				{
					SetError(ErrorNo.Param);	
					return;
				}
				// Each character is checked against \ / : [ ] ? * and their full-width
				// counterparts. "Q1/Q2" and "Q1：Q2" both stop at the first bad character with
				// Param.
				for(int i=0;i<value.Length;i++) 
				{
					char c=value[i];
					if(c=='\\' || c=='/' || c==':' || c=='[' || c==']' || c=='?' || c=='*' ||
						c=='￥' || c=='／' || c=='：' || c=='［' || c=='］' || c=='？' || c=='＊') 
					{
						SetError(ErrorNo.Param);	
						return;
					}
				}
				// SheetNo2 >= 0 means some sheet already carries this name. If it is the current
				// sheet's exact name, the setter returns without touching ErrorNo. If it matches
				// the current name only when case is ignored, say "Data" renamed to "DATA", the
				// rename goes ahead. Any other match is a clash and sets Param.
				if(xlsCore.SheetNo2(value)>=0) 
				{
					if(string.Compare(xlsCore.SheetName,value)==0) return;	// 自分のシートだったらエラーにしない
					if(string.Compare(xlsCore.SheetName,value,true)!=0) 
					{
						SetError(ErrorNo.Param);	
						return;
					}
				}
				// Reached only after every check has passed. The final error code is the one
				// xlsCore reports for the rename.
				xlsCore.SheetName=value;
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// シート数を取得する。
		///	</summary>
		[Browsable(false)]
		public int SheetCount
		{
			get
			{
				return xlsCore.SheetCount;
			}
		}
		/// <summary>
		/// 開いているBook上のアクティブシートの左上に表示されているのシート番号を返す。
		///	</summary>
		/// <returns>アクティブシートの左上に表示されているのシート番号</returns>
		[Browsable(false),ReadOnly(true)]
		public int ActiveSheet
		{
			get
			{
				// The getter has no design-mode check, unlike the setter.
				return xlsCore.ActiveSheet;
			}
			set
			{
				// In design mode the setter leaves before touching xlsCore, which is null there,
				// and ErrorNo stays as it was.
				if(DesignMode) return;
				xlsCore.ActiveSheet=value;
				SetError(xlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// デフォルトフォント名を変更する。
		/// </summary>
		[Browsable(false)]
		public string DefaultFontName
		{
			set 
			{
				xlsCore.DefaultFontName=value;
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// デフォルトフォントポイント数を変更する。
		/// </summary>
		[Browsable(false)]
		public double DefaultFontPoint
		{
			set 
			{
				xlsCore.DefaultFontPoint=value;
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// グリッド線を表示するかしないかを切り替える。
		/// </summary>
		[Browsable(false)]
		public bool ModeGrid
		{
			set 
			{
				xlsCore.ModeGrid=value;
				SetError(xlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// 表示倍率を10～400の範囲で指定する。
		/// (デフォルトは100に設定されている。)
		/// </summary>
		[Browsable(false)]
		public int Zoom
		{
			set 
			{
				// The 10–400 range is enforced by xlsCore, not here. This setter only passes on
				// the code it reports.
				xlsCore.Zoom=value;
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// 印刷時の中央配置指定
		/// </summary>
		[Browsable(false)]
		public PageCenter Center
		{
			set 
			{
				// The enum is cast to int because SetPrintCenter takes a plain integer.
				xlsCore.SetPrintCenter((int)value);
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// ページオーダ指定
		/// </summary>
		[Browsable(false)]
		public PageOrder PageOrder
		{
			set 
			{
				// Only the last argument carries the page order. The first five are the same on
				// every call.
				xlsCore.SetSheetMode(true,true,true,true,-2,(int)value);
				SetError(xlsCore.ErrorNo);
			}
		}
		/// <summary>
		/// 変数の挿入モード
		/// </summary>
		[Browsable(false)]
		public VarInsertMode VarInsertMode
		{
			set 
			{
				// Forwarded without SetError, as are WaitTimeout and StreamMode further down.
				xlsCore.VarInsertMode=value;
			}
		}
		/// <summary>
		/// ページフィット状態
		/// </summary>
		[Browsable(false),DefaultValue(ScaleMode.Both)]
		public ScaleMode ScaleMode
		{
			get
			{
				// ScaleMode is kept only in this component. Nothing here forwards it to xlsCore or
				// to PdfCreator.
				return scaleMode;
			}
			set 
			{
				scaleMode=value;
			}
		}
		/// <summary>
		/// 2回描画モード
		/// </summary>
		[Browsable(false),DefaultValue(false)]
		public bool DoubleMode
		{
			get
			{
				// Read back as it was stored. CloseBook copies it to PdfCreator.DoubleMode.
				return doubleMode;
			}
			set 
			{
				doubleMode=value;
			}
		}
		/// <summary>
		/// 待機タイムアウト
		/// </summary>
		[Browsable(false)]
		public uint WaitTimeout
		{
			set 
			{
				xlsCore.WaitTimeout=value;
			}
		}
		/// <summary>
		/// Pdf設定
		/// </summary>
		public PdfOption Pdf
		{
			get
			{
				// Returns the instance built in Initialize, so it is null in design mode.
				return pdfOption;
			}
		}
		/// <summary>
		/// Html設定
		/// </summary>
		public HtmlOption Html
		{
			get
			{
				return htmlOption;
			}
		}
		/// <summary>
		/// シートのタブを選択状態にさせるか決める。
		///	</summary>
		[Browsable(false),ReadOnly(true)]
		public bool TabSelected
		{
			set 
			{
				// In design mode the value is dropped without touching xlsCore or ErrorNo.
				if(!DesignMode)
				{
					xlsCore.TabSelected=value;
					SetError(xlsCore.ErrorNo);
				}
			}
		}
		/// <summary>
		/// 隠しシートかどうかを返す
		/// </summary>
		[Browsable(false)]
		public bool IsHiddenSheet
		{
			get 
			{
				// The negation of xlsCore.IsVisibleSheet, read from the sheet xlsCore is currently
				// on.
				return !xlsCore.IsVisibleSheet;
			}
		}
		/// <summary>
		/// 最後に発生したエラーを返す
		/// </summary>
		[Browsable(false)]
		public ErrorNo ErrorNo
		{
			get
			{
				return errorNo;
			}
		}
		/// <summary>
		/// リソースカルチャーを取得または設定します。
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public CultureInfo ResourceCulture
		{
			set
			{
				// Resources.Culture is static, so setting it here changes the language of
				// ErrorMessage for every XlsCreator in the process, not just this one.
				ExcelCreator.Xls.Properties.Resources.Culture = value;
			}
		}
		/// <summary>
		/// エラー番号に対応するメッセージ文字列を返す。
		/// </summary>
		[Browsable(false)]
		public string ErrorMessage
		{
			get
			{
				string str = "";
				// NoError leaves the empty string. A code with no case here, or a resource lookup
				// that yields null, produces the fixed Japanese fallback message instead.
				switch(errorNo) 
				{
					case ErrorNo.NoError: break;
					case ErrorNo.CannotOpen: str=Resources.CannotOpen; break;
					case ErrorNo.FileHandle: str=Resources.FileHandle; break;
					case ErrorNo.NotOpen: str=Resources.NotOpen; break;
					case ErrorNo.SheetNo: str=Resources.SheetNo; break;
					case ErrorNo.Write: str=Resources.Write; break;
					case ErrorNo.Action: str=Resources.Action; break;
					case ErrorNo.DataKind: str=Resources.DataKind; break;
					case ErrorNo.ErrorValue: str=Resources.ErrorValue; break;
					case ErrorNo.ComboFile: str=Resources.ComboFile; break;
					case ErrorNo.Clear: str=Resources.Clear; break;
					case ErrorNo.Copy: str=Resources.Copy; break;
					case ErrorNo.Paste: str=Resources.Paste; break;
					case ErrorNo.Insert: str=Resources.Insert; break;
					case ErrorNo.Delete: str=Resources.Delete; break;
					case ErrorNo.Length: str=Resources.Length; break;
					case ErrorNo.Locate: str=Resources.Locate; break;
					case ErrorNo.Attr: str=Resources.Attr; break;
					case ErrorNo.Param: str=Resources.Param; break;
					case ErrorNo.NoData: str=Resources.NoData; break;
					case ErrorNo.EndOfData: str=Resources.EndOfData; break;
					case ErrorNo.VarPoint: str=Resources.VarPoint; break;
					case ErrorNo.BreakCount: str=Resources.BreakCount; break;
					case ErrorNo.InternalMemory: str=Resources.InternalMemory; break;
					case ErrorNo.Memory: str=Resources.Memory; break;
					case ErrorNo.Internal: str=Resources.Internal; break;
					case ErrorNo.Function: str=Resources.Function; break;
					case ErrorNo.DupOpen: str=Resources.DupOpen; break;
					case ErrorNo.NotSheet: str=Resources.NotSheet; break;
					case ErrorNo.SaveAbort: str=Resources.SaveAbort; break;
					case ErrorNo.NotVariable: str=Resources.NotVariable; break;
					case ErrorNo.Version: str=Resources.Version; break;
					case ErrorNo.SaveStream: str=Resources.SaveStream; break;
					case ErrorNo.SaveDelete: str=Resources.SaveDelete; break;
					case ErrorNo.Create: str=Resources.Create; break;
					case ErrorNo.TempCreate: str=Resources.TempCreate; break;
					case ErrorNo.TempOpen: str=Resources.TempOpen; break;
					case ErrorNo.Stream: str=Resources.Stream; break;
					case ErrorNo.Protect: str=Resources.Protect; break;
					case ErrorNo.Mutex: str=Resources.Mutex; break;
					case ErrorNo.MaxFileName: str=Resources.MaxFileName; break;
					case ErrorNo.InvalidFileName: str=Resources.InvalidFileName; break;
					case ErrorNo.EmbedFile: str=Resources.EmbedFile; break;
					case ErrorNo.Document: str=Resources.Document; break;
					default: str="エラーメッセージが取得できません。"; break;
				}
				if(str==null) 
					str="エラーメッセージが取得できません。";
				return str;
			}
		}

		/// <summary>
		/// テンポラリーファイル用のパスを指定する
		/// (指定未の場合は、Windowsのテンポラリパスになる。)
		/// </summary>
		[Browsable(false)]
		public string TemporaryPath
		{
			get
			{
				return temporaryPath;
			}
			set 
			{
				// Stored both in xlsCore and in the local mirror that the getter returns.
				xlsCore.TemporaryPath=temporaryPath=value;
			}
		}
		/// <summary>
		/// 基本部分をメモリ上で処理するように変更する
		/// </summary>
		[Browsable(false)]
		public StreamMode StreamMode
		{
			set 
			{
				xlsCore.StreamMode=value;
			}
		}
		/// <summary>
		/// 共有文字列の個数
		/// </summary>
		[Browsable(false)]
		public int SharedStringCount
		{
			get 
			{
				// Read directly from xlsCore. Neither this nor the matching GetSharedString calls
				// SetError.
				return xlsCore.SharedStringCount;
			}
		}
		/// <summary>
		/// 共有文字列を取得する。
		/// </summary>
		/// <param name="index">共有文字列のインデックス</param>
		/// <returns>共有文字列</returns>
		public string GetSharedString(int index)
		{
			// The index goes straight to xlsCore. This method and the count/get pairs for
			// validations, conditional formats and hyperlinks below leave ErrorNo untouched.
			return xlsCore.GetSharedString(index);
		}
		public int GetDataValidationCount()
		{
			return xlsCore.GetDataValidationCount();
		}
		public DataValidation GetDataValidation(int index)
		{
			return xlsCore.GetDataValidation(index);
		}
		public int GetConditionalFormattingCount()
		{
			return xlsCore.GetConditionalFormattingCount();
		}
		public ConditionalFormatting GetConditionalFormatting(int index)
		{
			return xlsCore.GetConditionalFormatting(index);
		}
		public int GetHyperlinkCount()
		{
			return xlsCore.GetHyperlinkCount();
		}
		public Hyperlink GetHyperlink(int index)
		{
			return xlsCore.GetHyperlink(index);
		}
		#endregion

		#region パブリック属性
		/// <summary>
		/// 名前描画モードで、セルの座標を取得したり、情報を取得する属性。
		///	セルの座標を取得するのは、Assign、Option、NamePos、NameSize属性から行う。
		/// セルの情報を取得するのは、Attr、Font、FontColor属性で行う。
		/// </summary>
		[Browsable(false)]
		public JalvoRia.ExcelCreator.Xls.Cell Cell(string c)
		{
			// xlsCore.Cell moves the engine to the named cell. The return value is the single Cell
			// built in Initialize, so every Cell and Pos call hands back the same object, now
			// pointing at the newest position. ErrorNo is not updated.
			xlsCore.Cell(c);
			return cell;
		}
		/// <summary>
		/// 名前描画モードで、セルの座標を取得したり、情報を取得する属性。
		/// </summary>
		[Browsable(false)]
		public JalvoRia.ExcelCreator.Xls.Cell Cell(string c,int cx,int cy)
		{
			// The same shared Cell object comes back after xlsCore has applied the name plus the
			// two offsets.
			xlsCore.Cell(c,cx,cy);
			return cell;
		}
		/// <summary>
		/// 位置を指定した情報取得をする属性。
		/// 絶対的な位置指定はAssign、Option属性で行う。
		///	相対的な位置指定はNamePos、NameSize属性で行う。
		/// 情報の取得はAttr、Font、FontColor属性で行う。
		///	</summary>
		[Browsable(false)]
		public JalvoRia.ExcelCreator.Xls.Cell Pos(int sx,int sy)
		{
			// Same shared Cell object, positioned on a single coordinate instead of a name.
			xlsCore.Pos(sx,sy);
			return cell;
		}
		/// <summary>
		/// 位置を指定した情報取得をする属性。
		/// 絶対的な位置指定はAssign、Option属性で行う。
		///	相対的な位置指定はNamePos、NameSize属性で行う。
		/// 情報の取得はAttr、Font、FontColor属性で行う。
		///	</summary>
		[Browsable(false)]
		public JalvoRia.ExcelCreator.Xls.Cell Pos(int sx,int sy,int ex,int ey)
		{
			// Four-coordinate form of Pos. It also returns the shared Cell object.
			xlsCore.Pos(sx,sy,ex,ey);
			return cell;
		}
		/// <summary>
		/// 出力データの設定。(DataSetやDataViewやDataTableやIEnumerableやDictionary<long,object>やDictionary<TKey,セルオブジェクト>やList<セルオブジェクト>を指定)
		/// </summary>
		/// <param name="dataSource">出力データ</param>
		public void SetDataSource(Object dataSource)
		{
			// The data source goes to xlsCore without SetError, so a rejected source shows no
			// error here.
			xlsCore.SetDataSource(dataSource);
		}
		/// <summary>
		/// セルの情報を設定する。
		/// </summary>
		/// <param name="cellInfo">セル情報</param>
		/// <returns>エラー番号</returns>
		public ErrorNo SetCellInfo(CellInfo cellInfo)
		{
			// A new CellManager is built for each call and its Run result is returned directly.
			// This method does not call SetError itself.
			CellManager cellManager = new CellManager(this);
			return cellManager.Run(cellInfo);
		}
		#endregion

		#region パブリックメソッド

		#region Open/Create/Close/Read
		//----------------------------- Open/Create/Read/Close -----------------------------

		/// <summary>
		/// 外部ファイルを作成して開く
		/// </summary>
		/// <param name="fileName">作成するファイル名</param>
		/// <param name="sheetCount">作成するシート数</param>
		/// <param name="version">作成するファイルのバージョン</param>
		/// <returns>Xlsのハンドルを返す</returns>
		public int CreateBook(string fileName, int sheetCount, xlsVersion version)
		{
			// hBook takes the returned value whatever the error code, and every later CloseBook
			// acts only while it is non-negative.
			hBook = xlsCore.CreateBook(fileName, sheetCount, version);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリー上のストリームに対して作成して開く
		/// </summary>
		/// <param name="outStream"></param>
		/// <param name="sheetCount"></param>
		/// <returns></returns>
		public int CreateBook(Stream outStream, int sheetCount, xlsVersion version)
		{
			// Same as the file form, but the book is created onto outStream.
			hBook = xlsCore.CreateBook(outStream, sheetCount, version);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// 既存のファイルを読込みだけで開く
		/// </summary>
		/// <param name="fileName">読込むファイル名</param>
		/// <returns>ブックのハンドルを返す</returns>
		public int ReadBook(string fileName)
		{
			// Read-only open. The handle is recorded in hBook like the writable opens.
			hBook = xlsCore.ReadBook(fileName);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// 既存のファイルに書込みのために開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="templateName">テンプレートファイル名</param>
		/// <returns>ブックのハンドルを返す</returns>
		public int OpenBook(string fileName, string templateName)
		{
			// Opens templateName and targets fileName. hBook is replaced even if another plain
			// book was still open.
			hBook = xlsCore.OpenBook(fileName, templateName);
			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		public int OpenBook(string fileName, string templateName, string password)
		{
			hBook = xlsCore.OpenBook(fileName, templateName, password);
			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// 既存の書き込みのために開いたブックをストリームに関連付ける
		/// </summary>
		/// <param name="outStream">ストリーム</param>
		/// <param name="templateName">テンプレートファイル名</param>
		/// <returns>ブックのハンドルを返す</returns>
		public int OpenBook(Stream outStream, string templateName)
		{
			// Stream-output form of OpenBook. It closes under the same CloseBook rules.
			hBook = xlsCore.OpenBook(outStream, templateName);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		public int OpenBook(Stream outStream, string templateName, string password)
		{
			hBook = xlsCore.OpenBook(outStream, templateName, password);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// バイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(string fileName, byte[] bytes)
		{
			// The OpenBook overloads that take bytes or a source stream call the same
			// xlsCore.OpenBookEmbed as the OpenBookEmbed methods further down, so the two method
			// names behave the same.
			hBook = xlsCore.OpenBookEmbed(fileName, bytes);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(string fileName, Stream sourceStream)
		{
			hBook = xlsCore.OpenBookEmbed(fileName, sourceStream);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリ上のストリームにバイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(Stream outStream, byte[] bytes)
		{
			hBook = xlsCore.OpenBookEmbed(outStream, bytes);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからストリームにExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(Stream outStream, Stream sourceStream)
		{
			hBook = xlsCore.OpenBookEmbed(outStream, sourceStream);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// バイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(string fileName, byte[] bytes, string password)
		{
			hBook = xlsCore.OpenBookEmbed(fileName, bytes, password);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(string fileName, Stream sourceStream, string password)
		{
			hBook = xlsCore.OpenBookEmbed(fileName, sourceStream, password);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリ上のストリームにバイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(Stream outStream, byte[] bytes, string password)
		{
			hBook = xlsCore.OpenBookEmbed(outStream, bytes, password);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからストリームにExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBook(Stream outStream, Stream sourceStream, string password)
		{
			hBook = xlsCore.OpenBookEmbed(outStream, sourceStream, password);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// バイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbed(string fileName, byte[] bytes)
		{
			hBook = xlsCore.OpenBookEmbed(fileName, bytes);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbed(string fileName, Stream sourceStream)
		{
			hBook = xlsCore.OpenBookEmbed(fileName, sourceStream);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリ上のストリームにバイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbed(Stream outStream, byte[] bytes)
		{
			hBook = xlsCore.OpenBookEmbed(outStream, bytes);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからストリームにExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbed(Stream outStream, Stream sourceStream)
		{
			hBook = xlsCore.OpenBookEmbed(outStream, sourceStream);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		public void CloseBook(bool closeMode)
		{
			// A negative hBook means no plain book is open, so the call returns without touching
			// ErrorNo. hBook is reset before closing, so a repeated call does nothing.
			if (hBook < 0) return;
			hBook = -1;
			// Clears any bookInfo selection left by SelectBook or an Ex method before the plain
			// book is closed.
			xlsCore.SelectBook(null);
			xlsCore.CloseBook(closeMode);

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="pdfFileName">Pdfファイル名</param>
		/// <param name="isDeleteFile">true:Pdf作成後、Excelファイルを削除</param>
		public void CloseBook(bool closeMode, string pdfFileName, bool isDeleteFile)
		{
			if (hBook < 0) return;
 			hBook = -1;
			xlsCore.SelectBook(null);
			// The file name and stream flag are read while the book is still open. Both the PDF
			// step and the final delete need them after CloseBook.
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			xlsCore.CloseBook(closeMode);
			// The PDF is rendered from the file at fileName after closing, so it is made only when
			// closeMode saved the book. With closeMode false, a PDF name is ignored.
			if ( !string.IsNullOrEmpty( pdfFileName ) )
			{
				if (closeMode)
				{
					// Every PDF setting is copied from this component's fields onto a new
					// PdfCreator. The same block is repeated in each CloseBook and CloseBookEx
					// overload, so a new setting has to be added to every copy.
					PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
					pdfCreator.DoubleMode=doubleMode;
					pdfCreator.PdfAuthor = pdfAuthor;
					pdfCreator.PdfApplication = pdfApplication;
					pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
					pdfCreator.PdfImageType = pdfImageType;
					pdfCreator.PdfProducer = pdfProducer;
					pdfCreator.PdfQuality = pdfQuality;
					pdfCreator.PdfPatternQuality=pdfPatternQuality;
					pdfCreator.PdfSubject = pdfSubject;
					pdfCreator.PdfTitle = pdfTitle;
					pdfCreator.IsReplaceYenSign = isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
					pdfCreator.PdfUserPassword = pdfUserPassword;
					pdfCreator.PdfEncryptionType = pdfEncryptionType;
					pdfCreator.PdfPermit = pdfPermit;
					pdfCreator.PdfEUDCFiles =pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
					pdfCreator.ApplyPrintArea=applyPrintArea;
					pdfCreator.CanvasImages = canvasImages;
					pdfCreator.ApplyFormula=pdfReCalcValue;
					// A PDF failure raises Error immediately. The final SetError then replaces
					// errorNo with xlsCore's close result, so once the method returns, ErrorNo
					// reports the close.
					SetError(pdfCreator.SaveAs(pdfFileName));
					// isDeleteFile removes the book file once the PDF exists. Clearing isStream
					// stops the closing delete from running on the same path again.
					if (isDeleteFile)
					{
						File.Delete(fileName);
						isStream=false;
					}
					// canvasImages is emptied only after a PDF has used it. A close without a PDF
					// leaves the images queued for the next PDF export.
					pdfCreator.Dispose();
					canvasImages.Clear();
				}
			}
			// For a stream-backed book, the file at fileName is deleted after the exports.
			// File.Delete does not throw when the file is already gone.
			if (isStream) { File.Delete(fileName); }

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="pdfFileName">Pdfファイル名</param>
		/// <param name="htmlFileName">Htmlファイル名</param>
		/// <param name="isDeleteFile">true:Pdf作成後、Excelファイルを削除</param>
		public void CloseBook(bool closeMode, string pdfFileName, string htmlFileName, bool isDeleteFile)
		{
			// Same guard and reset as the single-output overload. From here on, HTML and PDF are
			// written in a fixed order.
			if (hBook < 0) return;
 			hBook = -1;
			xlsCore.SelectBook(null);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			// HTML is written before xlsCore.CloseBook, because HtmlCreator is built on xlsCore
			// and reads the still-open book. This step does not check closeMode.
			if ( string.IsNullOrEmpty( htmlFileName )==false )
			{
				// The local copy lets the edit-mode-2 fallback below replace the list for this
				// export only.
				string[] namedCells=this.namedCells;
				htmlCreator = new HtmlCreator(xlsCore);
				htmlCreator.DocType=docType;
				htmlCreator.HtmlTitle = htmlTitle;
				htmlCreator.ScriptPath = scriptPath;
				// AddHeader gets the whole accumulated header list, which is cleared after SaveAs,
				// so each header added through AddHeader goes into one HTML export only.
				htmlCreator.AddHeader(htmlHeader);

				htmlCreator.EditMode = editMode;
				htmlCreator.TableScale = tableScale;
				htmlCreator.TableMargin = tableMargin;
				htmlCreator.DateFomart = dateFormat;
				htmlCreator.ErrorFormulaCellColor=errorFormulaCellColor;
				htmlCreator.ImagePath=imagePath;

				// 編集モードで名前付きセル指定や参照シート指定がなければ、すべてのものを編集モードにする
				if(editMode==2)
					if(namedCells==null || namedCells.Length==0) 
						namedCells=xlsCore.RangeNames();
				// Each name can map to several rectangles, and names that NameRangePos does not
				// resolve are skipped. In edit mode 2 with no names given, namedCells was just
				// filled with every range name for this export only.
				if(namedCells!=null && namedCells.Length>0) 
				{
					List<Rectangle> names=new List<Rectangle>(namedCells.Length);
					foreach(string str in namedCells) 
					{
						Rectangle[] rs=xlsCore.NameRangePos(str);
						if(rs!=null) 
						{
							foreach(Rectangle r in rs) 
								names.Add(r);
						}
					}
					// If names were given but none resolved, an empty array is still assigned.
					htmlCreator.NamedCells=names.ToArray();
				}
				htmlCreator.RefSheets=refSheets;
				htmlCreator.ReCalcValue=reCalcValue;

				// An HTML failure raises Error here, but later SetError calls in this method
				// overwrite errorNo.
				SetError(htmlCreator.SaveAs(htmlFileName));
				htmlHeader.Clear();
				// With isDeleteFile, isStream is forced true so the book file is deleted at the
				// end even when no PDF is requested. The PDF branch clears it again after doing
				// its own delete.
				if (isDeleteFile) isStream=true;
			}
			xlsCore.CloseBook(closeMode);
			if ( !string.IsNullOrEmpty( pdfFileName ) )
			{
				if (closeMode)
				{
					// The PDF step matches the single-output overload. Because HTML came first,
					// the PDF sees the file as saved by the CloseBook call above.
					PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
					pdfCreator.DoubleMode=doubleMode;
					pdfCreator.PdfAuthor = pdfAuthor;
					pdfCreator.PdfApplication = pdfApplication;
					pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
					pdfCreator.PdfImageType = pdfImageType;
					pdfCreator.PdfProducer = pdfProducer;
					pdfCreator.PdfQuality = pdfQuality;
					pdfCreator.PdfPatternQuality=pdfPatternQuality;
					pdfCreator.PdfSubject = pdfSubject;
					pdfCreator.PdfTitle = pdfTitle;
					pdfCreator.IsReplaceYenSign = isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
					pdfCreator.PdfUserPassword = pdfUserPassword;
					pdfCreator.PdfEncryptionType = pdfEncryptionType;
					pdfCreator.PdfPermit = pdfPermit;
					pdfCreator.PdfEUDCFiles =pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
					pdfCreator.ApplyPrintArea=applyPrintArea;
					pdfCreator.CanvasImages = canvasImages;
					pdfCreator.ApplyFormula=pdfReCalcValue;
					SetError(pdfCreator.SaveAs(pdfFileName));
					if (isDeleteFile)
					{
						File.Delete(fileName);
						isStream=false;
					}
					pdfCreator.Dispose();
					canvasImages.Clear();
				}
			}
			if (isStream) { File.Delete(fileName); }
			SetError(xlsCore.ErrorNo);

		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="pdfStream">Pdf出力先ストリーム</param>
		/// <param name="isDeleteFile">true:Pdf作成後、Excelファイルを削除</param>
		public void CloseBook(bool closeMode, Stream pdfStream, bool isDeleteFile)
		{
			// Same flow as the file-name overload, except that a non-null pdfStream, not a name,
			// asks for the PDF.
			if (hBook < 0) return;
			hBook = -1;
			xlsCore.SelectBook(null);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			xlsCore.CloseBook(closeMode);
			// The PDF is still rendered from the saved file at fileName. Only its output goes to
			// pdfStream.
			if ( pdfStream!=null )
			{
				if (closeMode)
				{
					PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
					pdfCreator.DoubleMode=doubleMode;
					pdfCreator.PdfAuthor = pdfAuthor;
					pdfCreator.PdfApplication = pdfApplication;
					pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
					pdfCreator.PdfImageType = pdfImageType;
					pdfCreator.PdfProducer = pdfProducer;
					pdfCreator.PdfQuality = pdfQuality;
					pdfCreator.PdfPatternQuality=pdfPatternQuality;
					pdfCreator.PdfSubject = pdfSubject;
					pdfCreator.PdfTitle = pdfTitle;
					pdfCreator.IsReplaceYenSign = isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
					pdfCreator.PdfUserPassword = pdfUserPassword;
					pdfCreator.PdfEncryptionType = pdfEncryptionType;
					pdfCreator.PdfPermit = pdfPermit;
					pdfCreator.PdfEUDCFiles =pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
					pdfCreator.ApplyPrintArea=applyPrintArea;
					pdfCreator.CanvasImages = canvasImages;
					pdfCreator.ApplyFormula=pdfReCalcValue;
					// SaveAs receives the caller's stream. Nothing here closes or rewinds it.
					SetError(pdfCreator.SaveAs(pdfStream));
					if (isDeleteFile)
					{
						File.Delete(fileName);
						isStream=false;
					}
					pdfCreator.Dispose();
					canvasImages.Clear();
				}
			}
			if (isStream) { File.Delete(fileName); }

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="pdfStream">Pdf出力先ストリーム</param>
		/// <param name="htmlStream">Html出力先ストリーム</param>
		/// <param name="isDeleteFile">true:Pdf作成後、Excelファイルを削除</param>
		public void CloseBook(bool closeMode, Stream pdfStream, Stream htmlStream, bool isDeleteFile)
		{
			if (hBook < 0) return;

			// hBook is reset before any export, so a failure in the HTML or PDF step still leaves
			// the component with no open plain book.
			hBook = -1;
			xlsCore.SelectBook(null);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			// A non-null htmlStream asks for HTML. As in the file form, it is written before
			// closing and regardless of closeMode.
			if ( htmlStream!=null )
			{
				string[] namedCells=this.namedCells;
				htmlCreator = new HtmlCreator(xlsCore);
				htmlCreator.DocType=docType;
				htmlCreator.HtmlTitle = htmlTitle;
				htmlCreator.ScriptPath = scriptPath;
				htmlCreator.AddHeader(htmlHeader);

				htmlCreator.EditMode = editMode;
				htmlCreator.TableScale = tableScale;
				htmlCreator.TableMargin = tableMargin;
				htmlCreator.DateFomart = dateFormat;
				htmlCreator.ErrorFormulaCellColor=errorFormulaCellColor;
				htmlCreator.ImagePath = imagePath;

				// 編集モードで名前付きセル指定や参照シート指定がなければ、すべてのものを編集モードにする
				if(editMode==2)
					if(namedCells==null || namedCells.Length==0) 
						namedCells=xlsCore.RangeNames();
				if(namedCells!=null && namedCells.Length>0) 
				{
					List<Rectangle> names=new List<Rectangle>(namedCells.Length);
					foreach(string str in namedCells) 
					{
						Rectangle[] rs=xlsCore.NameRangePos(str);
						if(rs!=null) 
						{
							foreach(Rectangle r in rs) 
								names.Add(r);
						}
					}
					htmlCreator.NamedCells=names.ToArray();
				}
				htmlCreator.RefSheets=refSheets;
				htmlCreator.ReCalcValue=reCalcValue;
				// Writes to the caller's stream. The header list is then cleared exactly as in the
				// file form.
				SetError(htmlCreator.SaveAs(htmlStream));
				htmlHeader.Clear();
				// With isDeleteFile, isStream is forced true so the book file is deleted even
				// without a PDF.
				if (isDeleteFile)isStream=true;
			}
			xlsCore.CloseBook(closeMode);
			if ( pdfStream!=null )
			{
				if (closeMode)
				{
					// The PDF is made only if closeMode saved the book, and from the file captured
					// before closing.
					PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
					pdfCreator.DoubleMode=doubleMode;
					pdfCreator.PdfAuthor = pdfAuthor;
					pdfCreator.PdfApplication = pdfApplication;
					pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
					pdfCreator.PdfImageType = pdfImageType;
					pdfCreator.PdfProducer = pdfProducer;
					pdfCreator.PdfQuality = pdfQuality;
					pdfCreator.PdfPatternQuality=pdfPatternQuality;
					pdfCreator.PdfSubject = pdfSubject;
					pdfCreator.PdfTitle = pdfTitle;
					pdfCreator.IsReplaceYenSign = isReplaceYenSign;
					pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
					pdfCreator.PdfUserPassword = pdfUserPassword;
					pdfCreator.PdfEncryptionType = pdfEncryptionType;
					pdfCreator.PdfPermit = pdfPermit;
					pdfCreator.PdfEUDCFiles =pdfEudcFiles;
					pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
					pdfCreator.ApplyPrintArea=applyPrintArea;
					pdfCreator.CanvasImages = canvasImages;
					pdfCreator.ApplyFormula=pdfReCalcValue;
					SetError(pdfCreator.SaveAs(pdfStream));
					if (isDeleteFile)
					{
						File.Delete(fileName);
						isStream=false;
					}
					pdfCreator.Dispose();
					canvasImages.Clear();
				}
			}
			if (isStream) { File.Delete(fileName); }
			SetError(xlsCore.ErrorNo);

		}

		/// <summary>
		/// 並列処理向け
		/// ブックを作成して開く
		/// </summary>
		/// <param name="fileName"></param>
		/// <param name="sheetCount"></param>
		/// <param name="version"></param>
		/// <param name="bookInfo"></param>
		/// <returns></returns>
		public int CreateBookEx(string fileName, int sheetCount, xlsVersion version, out object bookInfo)
		{
			// The local hBook hides the field, so the Ex methods never change the handle CloseBook
			// checks. The bookInfo output is what identifies this book to SelectBook and
			// CloseBookEx later.
			int hBook = xlsCore.CreateBookEx(fileName, sheetCount, version, out bookInfo);
			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// 並列処理向け
		/// ストリームにブックを作成して開く
		/// </summary>
		/// <param name="outStream"></param>
		/// <param name="sheetCount"></param>
		/// <param name="version"></param>
		/// <param name="bookInfo"></param>
		/// <returns></returns>
		public int CreateBookEx(Stream outStream, int sheetCount, xlsVersion version, out object bookInfo)
		{
			// Stream form of CreateBookEx. It likewise leaves the hBook field alone.
			int hBook = xlsCore.CreateBookEx(outStream, sheetCount, version, out bookInfo);
			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// ブックを開く
		/// </summary>
		/// <param name="fileName"></param>
		/// <param name="bookInfo"></param>
		/// <returns></returns>
		public int ReadBookEx(string fileName, out object bookInfo)
		{
			// Unlike the other Ex openers, xlsCore.ReadBookEx returns an error code. It is
			// converted to ErrorNo and also returned to the caller in place of a handle.
			int error = xlsCore.ReadBookEx(fileName, out bookInfo);
			SetError((ErrorNo)error);
			return error;
		}

		/// <summary>
		/// ブックを開く
		/// </summary>
		/// <param name="fileName"></param>
		/// <param name="templateName"></param>
		/// <param name="bookInfo"></param>
		/// <returns></returns>
		public int OpenBookEx(string fileName, string templateName, out object bookInfo)
		{
			// Template-based Ex open. The handle comes back through a local, and the book is
			// identified by bookInfo from then on.
			int hBook = xlsCore.OpenBookEx(fileName, templateName, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		public int OpenBookEx(string fileName, string templateName, string password, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEx(fileName, templateName, password, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// ブックを開く
		/// </summary>
		/// <param name="outStream"></param>
		/// <param name="templateName"></param>
		/// <param name="bookInfo"></param>
		/// <returns></returns>
		public int OpenBookEx(Stream outStream, string templateName, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEx(outStream, templateName, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// ブックを開く
		/// </summary>
		/// <param name="outStream"></param>
		/// <param name="templateName"></param>
		/// <param name="bookInfo"></param>
		/// <returns></returns>
		public int OpenBookEx(Stream outStream, string templateName, string password, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEx(outStream, templateName, password, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// バイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <param name="bookInfo">ブック情報</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(string fileName, byte[] bytes, out object bookInfo)
		{
			// The byte-array and stream forms of OpenBookEx call OpenBookEmbedEx, the same core
			// call the OpenBookEmbedEx methods below make.
			int hBook = xlsCore.OpenBookEmbedEx(fileName, bytes, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(string fileName, Stream sourceStream, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(fileName, sourceStream, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリ上のストリームにバイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(Stream outStream, byte[] bytes, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(outStream, bytes, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからストリームにExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(Stream outStream, Stream sourceStream, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(outStream, sourceStream, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// バイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <param name="bookInfo">ブック情報</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(string fileName, byte[] bytes, string password, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(fileName, bytes, password, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(string fileName, Stream sourceStream, string password, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(fileName, sourceStream, password, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリ上のストリームにバイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(Stream outStream, byte[] bytes, string password, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(outStream, bytes, password, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからストリームにExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEx(Stream outStream, Stream sourceStream, string password, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(outStream, sourceStream, password, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// バイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <param name="bookInfo">ブック情報</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbedEx(string fileName, byte[] bytes, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(fileName, bytes, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからExcelブックを開く
		/// </summary>
		/// <param name="fileName">出力するファイル名</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbedEx(string fileName, Stream sourceStream, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(fileName, sourceStream, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// メモリ上のストリームにバイナリを読み込んでExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="bytes">Excelバイナリ</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbedEx(Stream outStream, byte[] bytes, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(outStream, bytes, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}
		/// <summary>
		/// ストリームからストリームにExcelブックを開く
		/// </summary>
		/// <param name="outStream">出力するストリーム</param>
		/// <param name="sourceStream">ストリーム</param>
		/// <returns>ブックのハンドル</returns>
		public int OpenBookEmbedEx(Stream outStream, Stream sourceStream, out object bookInfo)
		{
			int hBook = xlsCore.OpenBookEmbedEx(outStream, sourceStream, out bookInfo);

			SetError(xlsCore.ErrorNo);
			return hBook;
		}

		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		public void CloseBookEx(bool closeMode, object bookInfo)
		{
			// There is no handle guard here. The book is chosen by bookInfo through SelectBook, so
			// closing works on whichever book bookInfo identifies.
			xlsCore.SelectBook(bookInfo);
			xlsCore.CloseBookEx(closeMode, bookInfo);

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="bookInfo">ブックの情報</param>
		/// <param name="pdfFileName">Pdfファイル名</param>
		/// <param name="isDeleteFile">trueならExcelファイルを削除</param>
		public void CloseBookEx(bool closeMode, object bookInfo, string pdfFileName, bool isDeleteFile)
		{
			// The name and stream flag are read from the book selected by bookInfo, before it is
			// closed.
			xlsCore.SelectBook(bookInfo);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			xlsCore.CloseBookEx(closeMode, bookInfo);
			// Unlike CloseBook, this overload produces the PDF whenever a name is given, without
			// looking at closeMode.
			if ( !string.IsNullOrEmpty( pdfFileName ) )
			{
				PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
				pdfCreator.DoubleMode=doubleMode;
				pdfCreator.PdfAuthor = pdfAuthor;
				pdfCreator.PdfApplication = pdfApplication;
				pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
				pdfCreator.PdfImageType = pdfImageType;
				pdfCreator.PdfProducer = pdfProducer;
				pdfCreator.PdfQuality = pdfQuality;
				pdfCreator.PdfPatternQuality=pdfPatternQuality;
				pdfCreator.PdfSubject = pdfSubject;
				pdfCreator.PdfTitle = pdfTitle;
				pdfCreator.IsReplaceYenSign = isReplaceYenSign;
				pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
				pdfCreator.PdfUserPassword = pdfUserPassword;
				pdfCreator.PdfEncryptionType = pdfEncryptionType;
				pdfCreator.PdfPermit = pdfPermit;
				pdfCreator.PdfEUDCFiles =pdfEudcFiles;
				pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
				pdfCreator.ApplyPrintArea=applyPrintArea;
				pdfCreator.CanvasImages = canvasImages;
				pdfCreator.ApplyFormula=pdfReCalcValue;
				SetError(pdfCreator.SaveAs(pdfFileName));
				if (isDeleteFile)
				{
					File.Delete(fileName);
					isStream=false;
				}
				pdfCreator.Dispose();
				canvasImages.Clear();
			}
			// The stream-backed file is deleted here unless the PDF branch already removed it.
			if (isStream) { File.Delete(fileName); }
			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="bookInfo">ブックの情報</param>
		/// <param name="pdfStream">Pdfストリーム</param>
		/// <param name="isDeleteFile">trueならExcelファイルを削除</param>
		public void CloseBookEx(bool closeMode, object bookInfo, Stream pdfStream, bool isDeleteFile)
		{
			xlsCore.SelectBook(bookInfo);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			xlsCore.CloseBookEx(closeMode, bookInfo);
			// A non-null pdfStream asks for the PDF, again without checking closeMode.
			if ( pdfStream!=null )
			{
				PdfCreator pdfCreator = new PdfCreator( fileName, pdfStreamMode);
				pdfCreator.DoubleMode=doubleMode;
				pdfCreator.PdfAuthor = pdfAuthor;
				pdfCreator.PdfApplication = pdfApplication;
				pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
				pdfCreator.PdfImageType = pdfImageType;
				pdfCreator.PdfProducer = pdfProducer;
				pdfCreator.PdfQuality = pdfQuality;
				pdfCreator.PdfPatternQuality=pdfPatternQuality;
				pdfCreator.PdfSubject = pdfSubject;
				pdfCreator.PdfTitle = pdfTitle;
				pdfCreator.IsReplaceYenSign = isReplaceYenSign;
				pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
				pdfCreator.PdfUserPassword = pdfUserPassword;
				pdfCreator.PdfEncryptionType = pdfEncryptionType;
				pdfCreator.PdfPermit = pdfPermit;
				pdfCreator.PdfEUDCFiles =pdfEudcFiles;
				pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
				pdfCreator.ApplyPrintArea=applyPrintArea;
				pdfCreator.CanvasImages = canvasImages;
				pdfCreator.ApplyFormula=pdfReCalcValue;
				SetError(pdfCreator.SaveAs(pdfStream));
				if (isDeleteFile)
				{
					File.Delete(fileName);
					isStream=false;
				}
				pdfCreator.Dispose();
				canvasImages.Clear();
			}
			if (isStream) { File.Delete(fileName); }
			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="bookInfo">ブックの情報</param>
		/// <param name="pdfFileName">Pdfファイル名</param>
		/// <param name="htmlFileName">Htmlファイル名</param>
		/// <param name="isDeleteFile">trueならExcelファイルを削除</param>
		public void CloseBookEx(bool closeMode, object bookInfo, string pdfFileName, string htmlFileName, bool isDeleteFile)
		{
			xlsCore.SelectBook(bookInfo);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			// HTML is exported while the selected book is still open. In these Ex overloads,
			// isDeleteFile does not set isStream after HTML, so without a PDF the book file is
			// kept unless it is stream-backed.
			if ( string.IsNullOrEmpty( htmlFileName )==false )
			{
				string[] namedCells=this.namedCells;
				htmlCreator = new HtmlCreator(xlsCore);
				htmlCreator.DocType=docType;
				htmlCreator.HtmlTitle = htmlTitle;
				htmlCreator.ScriptPath = scriptPath;
				htmlCreator.AddHeader(htmlHeader);
				htmlCreator.EditMode = editMode;
				htmlCreator.TableScale = tableScale;
				htmlCreator.TableMargin = tableMargin;
				htmlCreator.DateFomart = dateFormat;
				htmlCreator.ErrorFormulaCellColor=errorFormulaCellColor;
				htmlCreator.ImagePath = imagePath;

				// 編集モードで名前付きセル指定や参照シート指定がなければ、すべてのものを編集モードにする
				if(editMode==2)
					if(namedCells==null || namedCells.Length==0) 
						namedCells=xlsCore.RangeNames();
				// Names are flattened into rectangles exactly as in the CloseBook HTML path.
				if(namedCells!=null && namedCells.Length>0) 
				{
					List<Rectangle> names=new List<Rectangle>(namedCells.Length);
					foreach(string str in namedCells) 
					{
						Rectangle[] rs=xlsCore.NameRangePos(str);
						if(rs!=null) 
						{
							foreach(Rectangle r in rs) 
								names.Add(r);
						}
					}
					htmlCreator.NamedCells=names.ToArray();
				}
				htmlCreator.RefSheets=refSheets;
				htmlCreator.ReCalcValue=reCalcValue;

				SetError(htmlCreator.SaveAs(htmlFileName));
				htmlHeader.Clear();
			}
			// The close happens after the HTML export and before the PDF step, which reads the
			// saved file.
			xlsCore.CloseBookEx(closeMode, bookInfo);
			if ( !string.IsNullOrEmpty( pdfFileName ) )
			{
				PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
				pdfCreator.DoubleMode=doubleMode;
				pdfCreator.PdfAuthor = pdfAuthor;
				pdfCreator.PdfApplication = pdfApplication;
				pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
				pdfCreator.PdfImageType = pdfImageType;
				pdfCreator.PdfProducer = pdfProducer;
				pdfCreator.PdfQuality = pdfQuality;
				pdfCreator.PdfPatternQuality=pdfPatternQuality;
				pdfCreator.PdfSubject = pdfSubject;
				pdfCreator.PdfTitle = pdfTitle;
				pdfCreator.IsReplaceYenSign = isReplaceYenSign;
				pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
				pdfCreator.PdfUserPassword = pdfUserPassword;
				pdfCreator.PdfEncryptionType = pdfEncryptionType;
				pdfCreator.PdfPermit = pdfPermit;
				pdfCreator.PdfEUDCFiles =pdfEudcFiles;
				pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
				pdfCreator.ApplyPrintArea=applyPrintArea;
				pdfCreator.CanvasImages = canvasImages;
				pdfCreator.ApplyFormula=pdfReCalcValue;
				SetError(pdfCreator.SaveAs(pdfFileName));
				if (isDeleteFile)
				{
					File.Delete(fileName);
					isStream=false;
				}
				pdfCreator.Dispose();
				canvasImages.Clear();
			}
			if (isStream) { File.Delete(fileName); }
			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 開いているブックを閉じる
		/// </summary>
		/// <param name="closeMode">保存して閉じるならtrue,保存せずに閉じるならfalse</param>
		/// <param name="bookInfo">ブックの情報</param>
		/// <param name="pdfStream">Pdfストリーム</param>
		/// <param name="htmlStream">Htmlストリーム</param>
		/// <param name="isDeleteFile">trueならExcelファイルを削除</param>
		public void CloseBookEx(bool closeMode, object bookInfo, Stream pdfStream, Stream htmlStream, bool isDeleteFile)
		{
			xlsCore.SelectBook(bookInfo);
			string fileName=xlsCore.OpenFileName;
			bool isStream=xlsCore.IsStream;
			// Stream-output version of the HTML step above, with the same local copy of namedCells
			// and the same header clearing.
			if ( htmlStream!=null )
			{
				string[] namedCells=this.namedCells;
				htmlCreator = new HtmlCreator(xlsCore);
				htmlCreator.DocType=docType;
				htmlCreator.HtmlTitle = htmlTitle;
				htmlCreator.ScriptPath = scriptPath;
				htmlCreator.AddHeader(htmlHeader);

				htmlCreator.EditMode = editMode;
				htmlCreator.TableScale = tableScale;
				htmlCreator.TableMargin = tableMargin;
				htmlCreator.DateFomart = dateFormat;
				htmlCreator.ErrorFormulaCellColor=errorFormulaCellColor;
				htmlCreator.ImagePath = imagePath;

				// 編集モードで名前付きセル指定や参照シート指定がなければ、すべてのものを編集モードにする
				if(editMode==2)
					if(namedCells==null || namedCells.Length==0) 
						namedCells=xlsCore.RangeNames();
				if(namedCells!=null && namedCells.Length>0) 
				{
					List<Rectangle> names=new List<Rectangle>(namedCells.Length);
					foreach(string str in namedCells) 
					{
						Rectangle[] rs=xlsCore.NameRangePos(str);
						if(rs!=null) 
						{
							foreach(Rectangle r in rs) 
								names.Add(r);
						}
					}
					htmlCreator.NamedCells=names.ToArray();
				}
				htmlCreator.RefSheets=refSheets;
				htmlCreator.ReCalcValue=reCalcValue;
				SetError(htmlCreator.SaveAs(htmlStream));
				htmlHeader.Clear();
			}
			xlsCore.CloseBookEx(closeMode, bookInfo);
			// The PDF goes to the caller's stream, rendered from the file captured before closing.
			if ( pdfStream!=null )
			{
				PdfCreator pdfCreator = new PdfCreator(fileName, pdfStreamMode);
				pdfCreator.DoubleMode=doubleMode;
				pdfCreator.PdfAuthor = pdfAuthor;
				pdfCreator.PdfApplication = pdfApplication;
				pdfCreator.PdfEmbedFonts = pdfEmbedFonts;
				pdfCreator.PdfImageType = pdfImageType;
				pdfCreator.PdfProducer = pdfProducer;
				pdfCreator.PdfQuality = pdfQuality;
				pdfCreator.PdfPatternQuality=pdfPatternQuality;
				pdfCreator.PdfSubject = pdfSubject;
				pdfCreator.PdfTitle = pdfTitle;
				pdfCreator.IsReplaceYenSign = isReplaceYenSign;
				pdfCreator.PdfOwnerPassword = pdfOwnerPassword;
				pdfCreator.PdfUserPassword = pdfUserPassword;
				pdfCreator.PdfEncryptionType = pdfEncryptionType;
				pdfCreator.PdfPermit = pdfPermit;
				pdfCreator.PdfEUDCFiles =pdfEudcFiles;
				pdfCreator.PdfIsRegacyFontStyle=isRegacyFontStyle;
				pdfCreator.ApplyPrintArea=applyPrintArea;
				pdfCreator.CanvasImages = canvasImages;
				pdfCreator.ApplyFormula=pdfReCalcValue;
				SetError(pdfCreator.SaveAs(pdfStream));
				if (isDeleteFile)
				{
					File.Delete(fileName);
					isStream=false;
				}
				pdfCreator.Dispose();
				canvasImages.Clear();
			}
			if (isStream) { File.Delete(fileName); }
			SetError(xlsCore.ErrorNo);

		}

		public void SelectBook(object bookInfo)
		{
			// Forwards to xlsCore so callers of the Ex methods can choose a book by its bookInfo.
			// The plain CloseBook overloads pass null here.
			xlsCore.SelectBook(bookInfo);
		}
		#endregion

		#region シート操作
		//----------------------------- Sheet操作 -----------------------------

		/// <summary>
		/// 指定したシート数を追加する。(一番うしろに追加される)
		/// </summary>
		/// <param name="sheetCount">追加するシート数</param>
		public void AddSheet(int sheetCount)
		{
			// Appends at the end. The error code comes from xlsCore.
			xlsCore.AddSheet(sheetCount);

			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定したシート数を指定した位置に追加する。
		/// </summary>
		/// <param name="sheetCount">追加するシート数</param>
		/// <param name="insertPosition">追加する位置</param>
		public void AddSheet(int sheetCount, int insertPosition)
		{
			// Inserts the new sheets at insertPosition instead of appending them.
			xlsCore.AddSheet(sheetCount, insertPosition);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定したシート以降を指定数分削除する。
		/// </summary>
		/// <param name="sheetNo">シート番号</param>
		/// <param name="deleteCount">削除するシート数</param>
		public void DeleteSheet(int sheetNo, int deleteCount)
		{
			// Deletes deleteCount sheets starting at sheetNo. Checking the range is left to
			// xlsCore.
			xlsCore.DeleteSheet(sheetNo, deleteCount);
			
			SetError(xlsCore.ErrorNo);
		}

		//・指定したシートを指定した位置にコピーする。
		//・新しいシートと名前が重複した場合エラーが発生する
		public void CopySheet(int sheetNo, int insertPosition, string sheetName)
		{
			// The copy goes to insertPosition under the given name. A clash is reported through
			// SetError.
			xlsCore.CopySheet(sheetNo, insertPosition, sheetName);

			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// シート情報 - マージン設定
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <param name="top"></param>
		/// <param name="bottom"></param>
		/// <param name="header"></param>
		/// <param name="footer"></param>
		public void Margin(int left, int right, int top, int bottom, int header, int footer)
		{
			// The six values go to SetMargin2 in the same order as this method's parameters.
			xlsCore.SetMargin2(left, right, top, bottom, header, footer);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// シート情報 - ヘッダ・フッタ
		/// </summary>
		public void Header(string left, string center, string right)
		{
			// The three sections go straight to xlsCore. Footer below follows the same pattern.
			xlsCore.Header(left, center, right);
			
			SetError(xlsCore.ErrorNo);
		}

		public void Footer(string left, string center, string right)
		{
			xlsCore.Footer(left, center, right);
			
			SetError(xlsCore.ErrorNo);
		}

		#endregion

		#region 行/列操作
		//----------------------------- 行・列操作 -----------------------------
		/// <summary>
		/// 指定した行削除
		/// </summary>
		/// <param name="sy">行</param>
		public void RowDelete(int sy)
		{
			// The single-row overloads pass a count of 1 to the same core call the counted
			// overloads use.
			xlsCore.RowDelete(sy, 1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した行指定行数削除
		/// </summary>
		/// <param name="sy">開始行</param>
		/// <param name="count">行数</param>
		public void RowDelete(int sy, int count)
		{
			xlsCore.RowDelete(sy, count);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した行クリア
		/// </summary>
		/// <param name="sy">行</param>
		public void RowClear(int sy)
		{
			xlsCore.RowClear(sy, 1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した行指定行数をクリア
		/// </summary>
		/// <param name="sy">開始行</param>
		/// <param name="count">行数</param>
		public void RowClear(int sy, int count)
		{
			xlsCore.RowClear(sy, count);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した行挿入
		/// </summary>
		/// <param name="sy">行</param>
		public void RowInsert(int sy)
		{
			xlsCore.RowInsert(sy, 1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した行指定行数を挿入
		/// </summary>
		/// <param name="sy">開始行</param>
		/// <param name="count">行数</param>
		public void RowInsert(int sy, int count)
		{
			xlsCore.RowInsert(sy, count);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// カット＆ペーストファンクション
		/// </summary>
		/// <param name="sy">貼り付け先の行</param>
		public void RowInsertCopied(int sy)
		{
			// 指定行に1行挿入し指定行のペースト
			xlsCore.RowInsert(sy, 1);
			// RowPaste follows RowInsert so the copied row lands in the blank row just opened at
			// sy, rather than over the row that used to be there.
			xlsCore.RowPaste(sy);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// カット＆ペーストファンクション
		/// </summary>
		/// <param name="sy">貼り付け先の開始行</param>
		/// <param name="count">行数</param>
		public void RowInsertCopied(int sy, int count)
		{
			// 指定行数を挿入し連続でペーストを行う
			xlsCore.RowInsert(sy, count);
			// Pastes the same copied row into every inserted row. For example, sy=5 and count=3
			// inserts rows 5–7 and pastes into 5, 6 and 7. ErrorNo is read once after the loop, so
			// it reflects the last paste.
			for(int i=0;i<count;i++)
			{
				xlsCore.RowPaste(sy+i);
			}
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 行のコピーファンクション
		/// </summary>
		/// <param name="sy">コピー元の行</param>
		public void RowCopy(int sy)
		{
			// The one-argument form differs from RowCopy(sy, dy) only by sending -1 as the
			// destination.
			xlsCore.RowCopy(sy, -1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 行のコピーファンクション
		/// </summary>
		/// <param name="sy">コピー元の行</param>
		/// <param name="dy">コピー先の行</param>
		public void RowCopy(int sy, int dy)
		{
			xlsCore.RowCopy(sy, dy);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 行のペーストファンクション。
		/// </summary>
		/// <param name="dy">ペースト行</param>
		public void RowPaste(int dy)
		{
			// Pastes whatever the last RowCopy stored in xlsCore.
			xlsCore.RowPaste(dy);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した列削除
		/// </summary>
		/// <param name="sx">列</param>
		public void ColumnDelete(int sx)
		{
			// Single-column forms pass a count of 1, mirroring the row methods.
			xlsCore.ColumnDelete(sx, 1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した列指定列数削除
		/// </summary>
		/// <param name="sx">開始列</param>
		/// <param name="count">列数</param>
		public void ColumnDelete(int sx, int count)
		{
			xlsCore.ColumnDelete(sx, count);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した列クリア
		/// </summary>
		/// <param name="sx">列</param>
		public void ColumnClear(int sx)
		{
			xlsCore.ColumnClear(sx, 1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した列指定列数をクリア
		/// </summary>
		/// <param name="sx">開始列</param>
		/// <param name="count">列数</param>
		public void ColumnClear(int sx, int count)
		{
			xlsCore.ColumnClear(sx, count);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した列挿入
		/// </summary>
		/// <param name="sx">列</param>
		public void ColumnInsert(int sx)
		{
			xlsCore.ColumnInsert(sx, 1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 指定した列指定列数を挿入
		/// </summary>
		/// <param name="sx">開始列</param>
		/// <param name="count">列数</param>
		public void ColumnInsert(int sx, int count)
		{
			xlsCore.ColumnInsert(sx, count);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// カット＆ペーストファンクション
		/// </summary>
		/// <param name="sx">貼り付け先の列</param>
		public void ColumnInsertCopied(int sx)
		{
			// 指定列に1列挿入し指定列のペースト
			xlsCore.ColumnInsert(sx, 1);
			// ColumnPaste follows ColumnInsert so the copied column fills the column just inserted
			// at sx.
			xlsCore.ColumnPaste(sx);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// カット＆ペーストファンクション
		/// </summary>
		/// <param name="sx">貼り付け先の開始列</param>
		/// <param name="count">列数</param>
		public void ColumnInsertCopied(int sx, int count)
		{
			// 指定列数を挿入し連続でペーストを行う
			xlsCore.ColumnInsert(sx, count);
			// For example, sx=2 and count=2 inserts columns 2–3 and pastes into both. Only the
			// error state after the last paste is reported.
			for(int i=0;i<count;i++)
			{
				xlsCore.ColumnPaste(sx+i);
			}
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 列のコピーファンクション
		/// </summary>
		/// <param name="sx">コピー元の列</param>
		public void ColumnCopy(int sx)
		{
			// Sends -1 as the destination, as RowCopy(sy) does for rows.
			xlsCore.ColumnCopy(sx, -1);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 列のコピーファンクション
		/// </summary>
		/// <param name="sx">コピー元の列</param>
		/// <param name="dx">コピー先の列</param>
		public void ColumnCopy(int sx, int dx)
		{
			xlsCore.ColumnCopy(sx, dx);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 列のペーストファンクション。
		/// </summary>
		/// <param name="dx">ペースト列</param>
		public void ColumnPaste(int dx)
		{
			xlsCore.ColumnPaste(dx);
			
			SetError(xlsCore.ErrorNo);
		}

		#endregion

		#region 各種取得
		//----------------------------- 各種取得 -----------------------------
		/// <summary>
		/// 1ワード変数の確認
		/// </summary>
		/// <param name="varName">1ワード変数</param>
		public bool VarCheck(string varName)
		{
			// Returns the core's answer directly, without SetError.
			return xlsCore.VarCheck(varName);
		}

		/// <summary>
		/// 1ワード変数の位置取得
		/// </summary>
		/// <param name="varName">1ワード変数</param>
		/// <param name="index">変数の何番目か</param>
		/// <returns>位置</returns>
		public Point GetVarNamePos(string varName, int index)
		{
			// index picks which occurrence of the variable to locate. The error from xlsCore is
			// recorded before the point is returned.
			Point pos = xlsCore.VarNamePos(varName, index);
			
			SetError(xlsCore.ErrorNo);

			return pos;
		}

		/// <summary>
		/// セルポジションの取得
		/// </summary>
		/// <param name="cellName">名前付きセル名</param>
		public Point GetNamePos(string cellName)
		{
			// Looks up a single named cell. The error is recorded first, as in GetVarNamePos.
			Point pos =xlsCore.NamePos(cellName);

			SetError(xlsCore.ErrorNo);
			return pos;
		}
		/// <summary>
		/// 名前付き範囲を取得
		/// </summary>
		/// <param name="name">名前付き範囲の名前</param>
		/// <returns></returns>
		public CellPositionCollection GetRangeAddress(string name)
		{
			// A null from NameRangePos gives a null collection. Otherwise each rectangle becomes a
			// CellPosition unless all four of its fields are -1, so a name with only such entries
			// yields an empty collection.
			System.Array cellPositions=xlsCore.NameRangePos(name);
			CellPositionCollection cols;
			if(cellPositions!=null) 
			{
				cols=new CellPositionCollection(name);
				foreach(Rectangle r in cellPositions) 
				{
					// Width and Height here carry the end column and row rather than sizes. They
					// are passed to CellPosition in that order, matching how ModifyRange builds
					// rectangles.
					if(r.X!=-1 || r.Y!=-1 || r.Width!=-1 || r.Height!=-1) 
					{
						CellPosition p=new CellPosition(r.X,r.Y,r.Width,r.Height);
						cols.Add(p);
					}
				}
			}
			else
			   {
				   cols=null;
			   }
			SetError(xlsCore.ErrorNo);
			return cols;
		}
		/// <summary>
		/// 名前付き範囲を変更
		/// </summary>
		/// <param name="name">名前付き範囲の名前</param>
		/// <param name="cellPosition">変更する名前付き範囲</param>
		/// <param name="modifyX">X方向の変更する位置</param>
		/// <param name="modifyY">Y方向の変更する位置</param>
		public void ModifyRange(string name, CellPosition cellPosition, int modifyX, int modifyY)
		{
			Rectangle oldPos, newPos;
			try
			{
				// A null cellPosition or an empty CellString sets Locate. oldPos stores the end
				// column and row in Width and Height. A single cell at non-negative coordinates
				// stores -1 for both, so (2,3)-(2,3) becomes (2,3,-1,-1).
				if(cellPosition!=null && cellPosition.CellString!="") 
				{
					oldPos=new Rectangle(cellPosition.sx,cellPosition.sy,
						(cellPosition.sx==cellPosition.ex && cellPosition.sy==cellPosition.ey && cellPosition.sx>=0 && cellPosition.sy>=0)?-1:cellPosition.ex,
						(cellPosition.sx==cellPosition.ex && cellPosition.sy==cellPosition.ey && cellPosition.sx>=0 && cellPosition.sy>=0)?-1:cellPosition.ey);
					// The new end is the old end, or the start when the end is -1, plus the shift.
					// (2,3,5,7) with modifyX=-1 and modifyY=2 gives (2,3,4,9). (2,3,-1,-1) with
					// modifyX=1 and modifyY=0 gives (2,3,3,3).
					newPos=new Rectangle(oldPos.X,oldPos.Y,oldPos.Width==-1?oldPos.X+modifyX:oldPos.Width+modifyX,oldPos.Height==-1?oldPos.Y+modifyY:oldPos.Height+modifyY);
				}
				else 
				{
					SetError(ErrorNo.Locate);
					return;
				}
			}
			catch
			{
				// Any exception while reading cellPosition's members is reported as Locate, not
				// thrown to the caller.
				SetError(ErrorNo.Locate);
				return;
			}
			// If the shift puts the end before the start in either direction, the range entry is
			// removed. (2,3,-1,-1) with modifyY=-1 gives end row 2, below start row 3, so
			// DeleteRange runs with oldPos.
			if(newPos.X<=newPos.Width && newPos.Y<=newPos.Height) 
				xlsCore.ModifyRange(name,oldPos,newPos);
			else
				xlsCore.DeleteRange(name,oldPos);

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 名前付き範囲を追加
		/// </summary>
		/// <param name="name">名前付き範囲の名前</param>
		/// <param name="cellPosition">追加する名前付き範囲</param>
		public void AppendRange(string name,CellPosition cellPosition)
		{
			Rectangle oldPos;
			try
			{
				if(cellPosition!=null && cellPosition.CellString!="") 
				{
					// Uses the same single-cell encoding as ModifyRange, so the rectangle added
					// has the form ModifyRange and DeleteRange build for lookups.
					oldPos=new Rectangle(cellPosition.sx,cellPosition.sy,
						(cellPosition.sx==cellPosition.ex && cellPosition.sy==cellPosition.ey && cellPosition.sx>=0 && cellPosition.sy>=0)?-1:cellPosition.ex,
						(cellPosition.sx==cellPosition.ex && cellPosition.sy==cellPosition.ey && cellPosition.sx>=0 && cellPosition.sy>=0)?-1:cellPosition.ey);
				}
				else 
				{
					SetError(ErrorNo.Locate);
					return;
				}
			}
			catch
			{
				SetError(ErrorNo.Locate);
				return;
			}
			// The name is passed as given. xlsCore decides whether it is new or extends an
			// existing range.
			xlsCore.AppendRange(name,oldPos);
			
			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 名前付き範囲を削除
		/// </summary>
		/// <param name="name">名前付き範囲の名前</param>
		/// <param name="cellPosition">削除する位置の名前付き範囲</param>
		public void DeleteRange(string name,CellPosition cellPosition)
		{
			Rectangle oldPos;
			try
			{
				if(cellPosition!=null && cellPosition.CellString!="") 
				{
					// Here the -1 substitution applies to any single cell, whatever its start
					// coordinates. ModifyRange and AppendRange also require sx and sy to be
					// non-negative.
					oldPos=new Rectangle(cellPosition.sx,cellPosition.sy,
						(cellPosition.sx==cellPosition.ex && cellPosition.sy==cellPosition.ey)?-1:cellPosition.ex,
						(cellPosition.sx==cellPosition.ex && cellPosition.sy==cellPosition.ey)?-1:cellPosition.ey);
				}
				else 
				{
					SetError(ErrorNo.Locate);
					return;
				}
			}
			catch
			{
				SetError(ErrorNo.Locate);
				return;
			}
			xlsCore.DeleteRange(name,oldPos);

			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// 名前付き範囲を削除
		/// </summary>
		/// <param name="name">名前付き範囲名</param>
		public void DeleteName(string name)
		{
			// Passes -2 where DeleteName(name, index) passes the caller's index.
			xlsCore.DeleteName(name,-2);

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// 名前付き範囲を削除
		/// </summary>
		/// <param name="name">名前付き範囲名</param>
		/// <param name="index">範囲の何番目か</param>
		public void DeleteName(string name,int index)
		{
			xlsCore.DeleteName(name,index);

			SetError(xlsCore.ErrorNo);
		}
		/// <summary>
		/// アクティブシートのマージンセルを取得する
		/// </summary>
		/// <returns>マージンセルの配列</returns>
		public CellPositionCollection GetMergeCells() 
		{
			// With no merged cells it returns null before SetError, so ErrorNo keeps the previous
			// code. Otherwise each rectangle's four fields go into a CellPosition in the same
			// order.
			int count=xlsCore.GetMergeCellCount();
			if(count==0) return null;
			Rectangle[] rs=xlsCore.GetMergeCellScope();
			CellPositionCollection cols=new CellPositionCollection();
			foreach(Rectangle r in rs) 
			{
				CellPosition p=new CellPosition(r.X,r.Y,r.Width,r.Height);
				cols.Add(p);
			}

			SetError(xlsCore.ErrorNo);
			return cols;
		}
		/// <summary>
		/// アクティブシートの1ワード変数を取得する
		/// </summary>
		/// <returns>1ワード変数の配列</returns>
		public CellPositionCollection GetVarNames 
		{
			get
			{
				// Each element is rebuilt as a new CellPosition carrying its VarName, so the
				// collection holds fresh objects. An empty array gives an empty collection, and a
				// null one gives null.
				System.Array cellPositions=xlsCore.GetVarNames();
				CellPositionCollection cols;
				if(cellPositions!=null) 
				{
					cols=new CellPositionCollection();
					int count=cellPositions.Length;
					if(count>0) 
					{
						for(int i=0;i<count;i++) 
						{
							CellPosition r=(CellPosition)cellPositions.GetValue(i);
							CellPosition p=new CellPosition(r.sx,r.sy,r.ex,r.ey);
							p.VarName=r.VarName;
							cols.Add(p);
						}
					}
				}
				else
				   {
					   cols=null;
				   }
				SetError(xlsCore.ErrorNo);
				return cols;
			}
		}

		#endregion

		#region 印刷設定
		//----------------------------- 印刷設定 -----------------------------
		public void Size(PageOrientation orientation, int scale, System.Drawing.Printing.PaperKind paperSize)
		{
			// -2 fills the SetPageMode2 slots that an overload does not take. The last slot is -2
			// in every Size overload.
			xlsCore.SetPageMode2((int)orientation, scale, (int)paperSize, -2);

			SetError(xlsCore.ErrorNo);
		}
		public void Size(System.Drawing.Printing.PaperKind paperSize)
		{
			xlsCore.SetPageMode2(-2, -2, (int)paperSize, -2);
			SetError(xlsCore.ErrorNo);
		}

		public void Size(PageOrientation orientation, System.Drawing.Printing.PaperKind paperSize)
		{
			xlsCore.SetPageMode2((int)orientation, -2, (int)paperSize, -2);

			SetError(xlsCore.ErrorNo);
		}

		public void Size(int scale, System.Drawing.Printing.PaperKind paperSize)
		{
			xlsCore.SetPageMode2(-2, scale, (int)paperSize, -2);

			SetError(xlsCore.ErrorNo);
		}

		public void SizeFree(double width, double height, string paperName)
		{
			// SetPaperSize takes height before width, so the two values change places relative to
			// this method's parameter order.
			xlsCore.SetPaperSize(height, width, paperName, "");

			SetError(xlsCore.ErrorNo);
		}

		#endregion

		#region エクセル同等関数
		/// <summary>
		/// 名前付き範囲の名前の配列を返す
		/// </summary>
		[Browsable(false)]
		public string[] RangeNames
		{
			get 
			{
				// Works in two passes. The first counts entries that are non-null and non-empty as
				// strings, and the second copies them into an array of exactly that size. ["A",
				// "", null, "B"] gives ["A", "B"]. When none qualify, or xlsCore returns null, the
				// result is null rather than an empty array.
				Array a=xlsCore.RangeNames();
				string[] s=null;
				if(a!=null) 
				{
					int count=0; ;
					for(int i=0;i<a.Length;i++) 
					{
						if(a.GetValue(i)!=null && a.GetValue(i).ToString()!="") 
						{
							count++;
						}
					}
					if(count>0) 
					{
						s=new string[count];
						count=0;
						for(int i=0;i<a.Length;i++) 
						{
							if(a.GetValue(i)!=null && a.GetValue(i).ToString()!="") 
							{
								s[count]=a.GetValue(i).ToString();
								count++;
							}
						}
					}
				}
				else 
				{
					s=null;
				}
				return s;
			}
		}
		/// <summary>
		/// 指定したシートのシート名を取得する。
		/// </summary>
		/// <param name="sheetNo">シート番号</param>
		/// <returns>シート名</returns>
		public string SheetName2(int sheetNo)
		{
			// Forwarded without SetError. SheetNo2 below behaves the same way.
			return xlsCore.SheetName2(sheetNo);
		}
		/// <summary>
		/// 指定したシート名を持つシート番号を取得する。
		/// </summary>
		/// <param name="sheetName">シート名</param>
		/// <returns>シート番号</returns>
		public int SheetNo2(string sheetName)
		{
			return xlsCore.SheetNo2(sheetName);
		}
		/// <summary>
		/// データのエリアのサイズを取得する Excel相当メソッド
		/// </summary>
		/// <returns>エリアのサイズ</returns>
		public System.Drawing.Point GetMaxData()
		{
			// The parameterless form passes MaxEndPoint.EndPoint explicitly.
			Point pos=xlsCore.MaxData(MaxEndPoint.EndPoint);
			SetError(xlsCore.ErrorNo);
			return pos;
		}
		/// <summary>
		/// データ・エリアの右下隅のセルの位置を返す。
		/// </summary>
		/// <param name="maxEndPoint">何を基準に探すか</param>
		/// <returns>セルの左上座標</returns>
		public System.Drawing.Point GetMaxData(MaxEndPoint maxEndPoint)
		{
			Point pos=xlsCore.MaxData(maxEndPoint);
			SetError(xlsCore.ErrorNo);
			return pos;
		}
		/// <summary>
		/// データのないセルの右下隅までのエリアのサイズを取得する Excel相当メソッド
		/// </summary>
		/// <returns>エリアのサイズ</returns>
		public System.Drawing.Point GetMaxArea()
		{
			// Passes default(MaxEndPoint), the enum's zero value, whereas GetMaxData() names
			// EndPoint.
			Point pos=xlsCore.MaxArea(default(MaxEndPoint));
			SetError(xlsCore.ErrorNo);
			return pos;
		}
		/// <summary>
		/// データのないセルの右下隅までのエリアのサイズを取得する Excel相当メソッド
		/// </summary>
		/// <param name="maxEndPoint">何を基準に探すか</param>
		/// <returns>エリアのサイズ</returns>
		public System.Drawing.Point GetMaxArea(MaxEndPoint maxEndPoint)
		{
			Point pos=xlsCore.MaxArea(maxEndPoint);
			SetError(xlsCore.ErrorNo);
			return pos;
		}

		/// <summary>
		/// Excel印刷範囲設定相当メソッド
		/// </summary>
		/// <param name="sx">Excel印刷範囲開始列</param>
		/// <param name="sy">Excel印刷範囲開始行</param>
		/// <param name="ex">Excel印刷範囲終了列</param>
		/// <param name="ey">Excel印刷範囲終了行</param>
		public void PrintArea(int sx, int sy, int ex, int ey)
		{
			// Takes the start column and row, then the end column and row.
			xlsCore.PrintArea(sx, sy, ex, ey);
			
			SetError(xlsCore.ErrorNo);
		}

		/// <summary>
		/// Excel印刷タイトル設定相当メソッド
		/// </summary>
		/// <param name="sy">Excel印刷タイトル開始行</param>
		/// <param name="ey">Excel印刷タイトル終了行</param>
		/// <param name="sx">Excel印刷タイトル開始列</param>
		/// <param name="ex">Excel印刷タイトル終了列</param>
		public void PrintTitle(int sy, int ey, int sx, int ex)
		{
			// The argument order is rows (sy, ey) first, then columns (sx, ex), unlike PrintArea.
			xlsCore.PrintTitle(sy, ey, sx, ex);
			
			SetError(xlsCore.ErrorNo);
		}


		#endregion

		#endregion

		#region Internalメンバー変数
		internal Xls.XlsCore XlsCore
		{
			get
			{
				// Gives internal helpers direct access to the engine, bypassing the SetError
				// wrapping used by the public members.
				return xlsCore;
			}
		}
		/// <summary>
		/// These write-only setters fill the export fields. A value takes effect at the next
		/// CloseBook or CloseBookEx that writes a PDF.
		/// </summary>
		internal string PdfTitle
		{
			set
			{
				pdfTitle = value;
			}
		}
		internal string PdfAuthor
		{
			set
			{
				pdfAuthor = value;
			}
		}
		internal string PdfSubject
		{
			set
			{
				pdfSubject = value;
			}
		}
		internal string PdfApplication
		{
			set
			{
				pdfApplication = value;
			}
		}
		internal string PdfProducer
		{
			set
			{
				pdfProducer = value;
			}
		}
		internal ImageType PdfImageType
		{
			set
			{
				pdfImageType = value;
			}
		}
		internal string[] PdfEmbedFonts
		{
			set
			{
				// Null is ignored and keeps the previous list. Otherwise a copy is stored, so
				// later edits to the caller's array do not change the fonts used.
				if(value!=null) 
				{
					pdfEmbedFonts=new string[value.Length];
					value.CopyTo(pdfEmbedFonts, 0);
				}
			}
		}

		/// <summary>
		/// Stored without range checks, and passed to PdfCreator at export time.
		/// </summary>
		internal int PdfQuality
		{
			set
			{
				pdfQuality = value;
			}
		}
		internal int PdfPatternQuality
		{
			set
			{
				pdfPatternQuality=value;
			}
		}

		internal bool PdfIsReplaceYenSign
		{
			set
			{
				isReplaceYenSign = value;
			}
		}
		internal string PdfOwnerPassword
		{
			set
			{
				pdfOwnerPassword = value;
			}
		}
		internal string PdfUserPassword
		{
			set
			{
				pdfUserPassword = value;
			}
		}

		internal PdfEncryptionType PdfEncryptionType
		{
			set
			{
				pdfEncryptionType = value;
			}
		}

		internal PdfPermit PdfPermit
		{
			set
			{
				pdfPermit = value;
			}
		}

		internal string[][] PdfEUDCFiles
		{
			set
			{
				// Only the outer array is copied, so the inner file-name arrays stay shared with
				// the caller. Null is ignored.
				if(value!=null) 
				{
					pdfEudcFiles=new string[value.Length][];
					value.CopyTo(pdfEudcFiles,0);
				}
			}
		}
		/// <summary>
		/// The only PDF field with a getter besides PdfReCalcValue. It is copied to
		/// PdfCreator.PdfIsRegacyFontStyle.
		/// </summary>
		internal bool PdfIsRegacyFontStyle
		{
			get
			{
				return isRegacyFontStyle;
			}
			set
			{
				isRegacyFontStyle = value;
			}
		}

		internal bool ApplyPrintArea
		{
			set
			{
				applyPrintArea=value;
			}
		}
		// PDFパラメータ
		internal StreamMode PdfStreamMode
		{
			set
			{
				// Affects only PdfCreator construction, not how xlsCore handles the book.
				pdfStreamMode = value;
			}
		}
		internal bool PdfReCalcValue
		{
			get
			{
				return pdfReCalcValue;
			}
			set
			{
				pdfReCalcValue=value;
			}
		}

		//  Html
		internal int EditMode
		{
			// Value 2 turns on the all-range-names fallback in HTML export when NamedCells is null
			// or empty. Every value is also passed on to HtmlCreator.EditMode.
			set
			{
				editMode = value;
			}
		}

		internal int TableScale
		{
			set
			{
				tableScale = value;
			}
		}

		internal Rectangle TableMargin
		{
			set
			{
				// Replaces the default margin for every later HTML export.
				tableMargin = value;
			}
		}

		internal int DateFormat
		{
			set
			{
				dateFormat = value;
			}
		}

		internal string[] NamedCells
		{
			set 
			{
				// The array is kept as given. In edit mode 2 with none given, an HTML export uses
				// all range names.
				namedCells=value;
			}
		}
		internal string[] RefSheets
		{
			set 
			{
				// Stored as given and copied to HtmlCreator.RefSheets at export time.
				refSheets=value;
			}
		}
		internal Size TableSize
		{
			get
			{
				// An empty Size before any HTML export. After one, it is the size reported by the
				// most recently created HtmlCreator.
				if(htmlCreator==null) return new Size();
				return htmlCreator.TableSize;
			}
		}
		internal bool ReCalcValue
		{
			get
			{
				return reCalcValue;
			}
			set
			{
				// Also readable, unlike most of the HTML fields.
				reCalcValue=value;
			}
		}

		internal Color ErrorFormulaCellColor
		{
			set 
			{
				errorFormulaCellColor=value;
			}
		}

		internal string ImagePath
		{
			set
			{
				imagePath=value;
			}
		}

		internal DocType DocType
		{
			set
			{
				docType = value;
			}
		}
		internal string ScriptPath
		{
			set
			{
				scriptPath = value;
			}
		}
		internal string HtmlTitle
		{
			set
			{
				htmlTitle = value;
			}
		}
		internal void AddHeader(string header)
		{
			// Headers collect in htmlHeader until the next HTML export passes them on and clears
			// the list.
			htmlHeader.Add(header);
		}
		#endregion

		#region Internal/Privateメソッド
		internal void SetError(ErrorNo errorNo)
		{
			// errorNo is always overwritten, so a successful call clears an earlier error. Error
			// is raised only for codes other than NoError.
			this.errorNo = errorNo;
			if (errorNo != ErrorNo.NoError)
			{
				OnError(new CreatorErrorEventArgs(errorNo));
			}
		}
		// Canvasに図を貼り付ける
		internal void AddCanvasImage(Image image, int offsetX, int offsetY, int width, int height)
		{
			// Records an image to draw later rather than drawing it now. The position comes from
			// xlsCore's current cell, the image is turned into bytes, and the sheet is the last
			// value assigned to SheetNo. Entries wait in canvasImages until a PDF export hands
			// them to PdfCreator and clears the list.
			CanvasImage canvasImage = new CanvasImage();

			// 貼り付け座標
			xlsCore.GetCurrentPos(ref canvasImage.x, ref canvasImage.y);
			// ImageConverter turns the image into a byte array, and imageType keeps its runtime
			// type alongside, for example Bitmap.
			canvasImage.imageBinary = (byte[])(new ImageConverter()).ConvertTo(image, typeof(byte[]));
			canvasImage.imageType = image.GetType();
			canvasImage.offsetX = offsetX;
			canvasImage.offsetY = offsetY;
			canvasImage.width = width;
			canvasImage.height = height;
			// Uses the local sheetNo field, which is updated only by the SheetNo setter.
			canvasImage.sheetNo = sheetNo;
			// リストに登録
			canvasImages.Add(canvasImage);
		}


		/// <summary>
		/// XlsCreatorの初期化。
		/// コンストラクタで呼び出す。
		/// </summary>
		private void Initialize()
		{
			// xlsCore and the Cell, PdfOption and HtmlOption helpers are created together, and
			// each helper receives this component. In design mode none of them is created.
			if (!DesignMode)
			{
				xlsCore = new XlsCore(800912677);
				cell = new Cell(this);
				pdfOption = new PdfOption(this);
				htmlOption = new HtmlOption(this);
			}
		}
		/// <summary>
		/// Shared by every PDF export. It is cleared only after a PDF has been written.
		/// </summary>
		private List<CanvasImage> canvasImages = new List<CanvasImage>();

		/// <summary>
		/// Default DOCTYPE, script path and title for every HtmlCreator until the internal setters
		/// replace them.
		/// </summary>
		private DocType docType = DocType.Xml;
		private string scriptPath = "./Scripts/";
		private string htmlTitle = "ExcelCreator 2016";
		/// <summary>
		/// Filled by AddHeader and emptied after each HTML export.
		/// </summary>
		private List<string> htmlHeader = new List<string>();

		#endregion


	}
}
