/*
 * Keeps a tree of book, sheet and cell CellInfo nodes, stores it as XML, and turns it into C# or
 * VB source that drives a workbook component. LoadFile and LoadStream call Clear, find the first
 * BookInfo element and hand it to LoadCellInfo, which recurses on each nested BookInfo, SheetInfo
 * or CellInfo element and fills a new child node. SaveFile and SaveStream set the root's InfoKind
 * from the report type, and SaveCellInfo writes the tree back in the element order the loader
 * depends on. GetCode declares the row counter and walks the same tree through GenerateCode, which
 * emits one statement per cell attribute and wraps repeated ranges in loops; GetLineArgument
 * builds the border arguments. The DataSet held here is given to the root and to each node created
 * while loading, and the current node with its row and column offsets is the starting point of
 * GetCellInfo.
 */
using System;
using System.Data;
using System.Drawing;
using System.Xml;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;

using JalvoRia.ExcelCreator;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// セルデザイナのセル情報の管理とソースコードの生成
	/// </summary>
	public class Cells
	{
		private string			keyword = "**";			// キーワード文字列
		private string			excelFileName;			// Excelファイル名
		/// <summary>
		/// Decides how GenerateCode and GetLineArgument write colours: xls emits palette names
		/// only, while xlsx may also emit RGB values.
		/// </summary>
		private ExcelFileType	fileType = ExcelFileType.xlsx;	// Excel フアイル種類
		private CellInfo		bookInfo;				// ブック情報
		/// <summary>
		/// Starting node for relative paths in GetCellInfo; Clear points it back at the root.
		/// </summary>
		private CellInfo		currentInfo;			// 現在のシートまたはセル情報
		/// <summary>
		/// Returned by GetCellInfo as the row offset for relative paths; Clear sets it and the
		/// column offset to 0, and a path starting with '/' returns 0 for both.
		/// </summary>
		private int				currentRowOffset;		// 現在のセルの行の補正
		private int				currentColumnOffset;	// 現在のセルの列の補正
		private bool			isModify;				// CellInfo Modify フラグ
		/// <summary>
		/// Never set to null: Clear creates a DataSet only when there is none, and the DataSource
		/// setter ignores null. LoadCellInfo assigns this DataSet to each child it creates.
		/// </summary>
		private DataSet			dataSet;				// データセット
		private string			dataSetName;			// データセット名
		private ReportType		reportType;				// 単票or帳票
		private string			fileName;				// セルデザイナファイル名
		private Language		language;				// ソースコードの言語
		private string			componentName;			// ExcelWorkBookComponent名
		/// <summary>
		/// GenerateCode also uses "row" as the row index in data expressions when it is passed an
		/// empty counter name.
		/// </summary>
		private string			counterName = "row";	// データ行カウンタ名
		private OpenType		openType = OpenType.Overlay;// 開くExcelファイルのタイプ
		private Version			version = Version.ver2010;	// バージョン
		private int				sheetCount = 3;			// 開く時の作成するシート数
		private string			openFileName;			// 開くExcelファイル名
		private string			templateName;			// テンプレートファイル名
		private bool			closeBook = true;		// 処理終了後ブックをクローズ
		private string			embedVariable;			// 単票埋め込み変数名
		CellInfoCollection		cellInfos = new CellInfoCollection();

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public Cells()
		{
			// Clear must run here because the DataSource setter reads bookInfo and would fail
			// before a root node exists.
			Clear();
		}

		/// <summary>
		///	セルデザイナファイル名
		/// </summary>
		public string FileName
		{
			get {return fileName;}
			set {fileName = value;}
		}

		/// <summary>
		///	出力Excelファイルの種類(xls or xlsx)
		/// </summary>
		public ExcelFileType FileType
		{
			get {return fileType;}
			set {fileType = value;}
		}

		/// <summary>
		///	単票or帳票
		/// </summary>
		public ReportType ReportType
		{
			get {return reportType;}
			set {reportType = value;}
		}

		/// <summary>
		///	キーワード文字列
		/// </summary>
		public string Keyword
		{
			get {return keyword;}
			set {keyword = value;}
		}

		/// <summary>
		///	ブックのCellInfo
		/// </summary>
		public CellInfo BookInfo
		{
			get {return bookInfo;}
			set {bookInfo = value;}
		}

		/// <summary>
		///	変更されたか
		/// </summary>
		public bool Modify
		{
			get {return isModify;}
			set {isModify = value;}
		}

		/// <summary>
		///	データセット
		/// </summary>
		[DefaultValue(null)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[AttributeProvider(typeof(IListSource))]
		public DataSet DataSource
		{
			set
			{
				// Assigning null keeps the current DataSet rather than clearing it.
				if (value != null)
				{
					dataSet = value;
				}
				// Runs even when the value is null, so the root node is bound again to whatever
				// DataSet is currently held.
				bookInfo.CellValue.DataSource = dataSet;
			}
			get {return dataSet;}
		}

		/// <summary>
		///	データセット名
		/// </summary>
		public string DataSetName
		{
			get {return dataSetName;}
			set {dataSetName = value;}
		}

		/// <summary>
		///	ソースコードの言語
		/// </summary>
		public Language Language
		{
			get {return language;}
			set {language = value;}
		}

		/// <summary>
		///	ExcelWorkBookComponent名
		/// </summary>
		public string ComponentName
		{
			get {return componentName;}
			set {componentName = value;}
		}

		/// <summary>
		///	データ行カウンタ名
		/// </summary>
		public string CounterName
		{
			get { return counterName; }
			set { counterName = value; }
		}

		/// <summary>
		///	開くExcelファイルのタイプ
		/// </summary>
		public OpenType OpenType
		{
			get { return openType; }
			set { openType = value; }
		}

		/// <summary>
		///	ExcelCreatorバージョン
		/// </summary>
		public Version Version
		{
			get { return version; }
			set { version = value; }
		}

		/// <summary>
		///	開く時の作成するシート数
		/// </summary>
		public int SheetCount
		{
			get { return sheetCount; }
			set { sheetCount = value; }
		}

		/// <summary>
		///	開くExcelファイル名
		/// </summary>
		public string OpenFileName
		{
			get { return openFileName; }
			set { openFileName = value; }
		}

		/// <summary>
		///	テンプレートファイル名
		/// </summary>
		public string TemplateName
		{
			get { return templateName; }
			set { templateName = value; }
		}

		/// <summary>
		///	単票埋め込み変数名
		/// </summary>
		public string EmbedVariableName
		{
			get { return embedVariable; }
			set { embedVariable = value; }
		}

		/// <summary>
		///	処理終了後ブックをクローズするか
		/// </summary>
		public bool CloseBook
		{
			get { return closeBook; }
			set { closeBook = value; }
		}

		/// <summary>
		/// セル情報の初期化
		/// </summary>
		public void Clear()
		{
			// Resets only the tree and the current position. reportType, excelFileName, the file
			// names and the code options keep their values, and an existing DataSet is reused.
			bookInfo = new CellInfo();
			currentInfo = bookInfo;
			currentRowOffset = 0;
			currentColumnOffset = 0;

			// The DataSet survives Clear, so bindings set through DataSource still hold after a
			// reload.
			if (dataSet == null)
			{
				dataSet = new DataSet();
			}
		}

		/// <summary>
		/// セルデザイナファイルの読み込み
		/// </summary>
		/// <param name="fileName">セルデザイナファイル名</param>
		public void LoadFile(string fileName)
		{
			// The tree is emptied before parsing. If parsing throws partway, the root keeps
			// whatever nodes were read up to that point.
			Clear();

			using (XmlTextReader reader = new XmlTextReader(fileName))
			{
				// With no resolver, the reader fetches no external DTDs or entities named in the
				// file.
				reader.XmlResolver = null;
				try
				{
					//	再帰的にセル情報を読み込む
					while (reader.Read())
					{
						// Everything before the first BookInfo element is skipped. That element's
						// content fills the existing root instead of a new child, and the break
						// stops reading once LoadCellInfo returns at its closing tag.
						if (reader.NodeType == XmlNodeType.Element && reader.Name == "BookInfo")
						{
							LoadCellInfo(reader, bookInfo);
							break;
						}
					}
				}
				catch (Exception ex)
				{
					// Every failure, including malformed XML, a missing file or a value that
					// int.Parse or bool.Parse rejects, reaches the caller as ApplicationException
					// with the original exception as InnerException.
					throw new ApplicationException("セルデザイナファイルの読み込みに失敗しました", ex);
				}
			}
		}

		/// <summary>
		/// セルデザイナの読み込み
		/// </summary>
		/// <param name="stream">セルデザイナデータストリーム</param>
		public void LoadStream(Stream stream)
		{
			// Same steps as LoadFile, but reads from the caller's stream starting at its current
			// position.
			Clear();

			using (XmlTextReader reader = new XmlTextReader(stream))
			{
				reader.XmlResolver = null;
				try
				{
					//	再帰的にセル情報を読み込む
					while (reader.Read())
					{
						if (reader.NodeType == XmlNodeType.Element && reader.Name == "BookInfo")
						{
							LoadCellInfo(reader, bookInfo);
							break;
						}
					}
				}
				catch (Exception ex)
				{
					throw new ApplicationException("セルデザイナの読み込みに失敗しました", ex);
				}
			}
		}

		/// <summary>
		/// セルデザイナファイルの保存
		/// </summary>
		/// <param name="saveFileName">セルデザイナファイル名</param>
		public void SaveFile(string saveFileName)
		{
			// new UTF8Encoding() writes UTF-8 without a byte order mark.
			using (XmlTextWriter writer = new XmlTextWriter(saveFileName, new UTF8Encoding()))
			{
				try
				{
					writer.Formatting = Formatting.Indented;
					writer.Indentation = 4;
					// Writes the XML declaration with standalone="yes".
					writer.WriteStartDocument(true);

					// A List report gets 0 and any other report type gets -1. Both are ≤ 0, so
					// SaveCellInfo writes the root as a BookInfo element, and the value goes back
					// into the file as the root's InfoKind.
					bookInfo.InfoKind = (reportType == ReportType.List ? 0 : -1);
					SaveCellInfo(writer, bookInfo);
				}
				catch (Exception ex)
				{
					throw new ApplicationException("セルデザイナファイルの保存に失敗しました", ex);
				}
				// Set after the try block, so it changes only when the whole tree was written; the
				// rethrow in catch skips it.
				fileName = saveFileName;
			}
		}

		/// <summary>
		/// セルデザイナの保存
		/// </summary>
		/// <param name="stream">セルデザイナデータストリーム</param>
		public void SaveStream(Stream stream)
		{
			using (XmlTextWriter writer = new XmlTextWriter(stream, new UTF8Encoding()))
			{
				try
				{
					writer.Formatting = Formatting.Indented;
					writer.Indentation = 4;
					writer.WriteStartDocument(true);

					// Same as SaveFile, except that fileName is left unchanged.
					bookInfo.InfoKind = (reportType == ReportType.List ? 0 : -1);
					SaveCellInfo(writer, bookInfo);
				}
				catch (Exception ex)
				{
					throw new ApplicationException("セルデザイナの保存に失敗しました", ex);
				}
			}
		}

		/// <summary>
		/// ソースコードの生成
		/// </summary>
		public string GetCode(string componentName, string dataSetName, string counterName, bool basic)
		{
			string	result = "";

			// counterName must not be null, because its Length is read. For counterName "n" the
			// prefix is "int n = 0;\r\n" in C# or "Dim n As Integer = 0\r\n" in VB. An empty name
			// adds no declaration.
			if (counterName.Length != 0)
			{
				if (basic)
				{
					result = string.Format("Dim {0} As Integer = 0\r\n", counterName);
				}
				else
				{
					result = string.Format("int {0} = 0;\r\n", counterName);
				}
			}

			// Code generation starts at the root with nesting level 0 and no enclosing repeat, so
			// top-level cells get no loop offset.
			return result + GenerateCode(bookInfo, componentName, dataSetName, counterName, basic, RepeatType.None, 0);
		}


		/// <summary>
		/// ブック情報またはシート情報またはセル情報の読み込み
		/// </summary>
		private void LoadCellInfo(XmlTextReader reader, CellInfo cellInfo)
		{
			// Used if FontSize comes before any FontName. It is local, so each node starts with
			// this default and a child never inherits its parent's font name.
			string	fontName = "MS UI Gothic";
			// Name of the most recent border group element seen in this node. BorderStyle,
			// BorderColor and FixedBorderColor use it to pick which border they set.
			string	element = "";

			// Reads until the closing tag of this node's own element. Wrapper elements such as
			// Position, CellValue, Repeat and FontInfo are not handled as containers; their leaf
			// elements are matched by name wherever they appear in the node.
			while (reader.Read())
			{
				switch (reader.NodeType)
				{
					case XmlNodeType.Element:
					{
						switch (reader.Name)
						{
							case "BookInfo":
							case "SheetInfo":
							case "CellInfo":
							{
								// The child gets the shared DataSet. The recursive call consumes
								// everything up to the child's closing tag, and the child is added
								// only afterwards, so children keep document order.
								CellInfo childInfo = new CellInfo();
								childInfo.CellValue.DataSource = dataSet;
								LoadCellInfo(reader, childInfo);			//	再帰的にセル情報を読み込む
								cellInfo.CellInfoes.Add(childInfo);
								break;
							}
							case "ReportType":
								// Enums are stored as integers. A non-numeric value makes
								// int.Parse throw, which fails the whole load.
								reportType = (ReportType)int.Parse(reader.ReadString());
								break;
							case "ExcelFile":
								excelFileName = reader.ReadString();
								break;
							case "Id":
								cellInfo.ID = reader.ReadString();
								break;
							case "StartRowIndex":
								cellInfo.CellPosition.StartRowIndex = int.Parse(reader.ReadString());
								break;
							case "StartColumnIndex":
								cellInfo.CellPosition.StartColumnIndex = int.Parse(reader.ReadString());
								break;
							case "EndRowIndex":
								cellInfo.CellPosition.EndRowIndex = int.Parse(reader.ReadString());
								break;
							case "EndColumnIndex":
								cellInfo.CellPosition.EndColumnIndex = int.Parse(reader.ReadString());
								break;
							case "RangeCell":
								cellInfo.CellPosition.RangeCell = bool.Parse(reader.ReadString());
								break;
							case "CellType":
								cellInfo.CellType = (CellType)int.Parse(reader.ReadString());
								break;
							case "DisplayMember":
								cellInfo.CellValue.DisplayMember = reader.ReadString();
								break;
							case "DataType":
								cellInfo.CellValue.DataType = (DataType)int.Parse(reader.ReadString());
								break;
							case "CellComment":
								cellInfo.CellValue.Comment = reader.ReadString();
								break;
							case "RepeatType":
								cellInfo.RepeatInfo.RepeatType = (RepeatType)int.Parse(reader.ReadString());
								break;
							case "RepeatTimes":
								cellInfo.RepeatInfo.RepeatTimes = int.Parse(reader.ReadString());
								break;
							case "RepeatLength":
								cellInfo.RepeatInfo.RepeatLength = int.Parse(reader.ReadString());
								break;
							case "RepeatCondition":
								cellInfo.RepeatInfo.RepeatCondition = (RepeatCondition)int.Parse(reader.ReadString());
								break;
							case "RepeatComment":
								cellInfo.RepeatInfo.Comment = reader.ReadString();
								break;
							case "Format":
								cellInfo.Format = reader.ReadString();
								break;
							case "FontName":
								// Only the name is stored here; the Font object is built at
								// FontSize. The order FontName, FontSize, FontStyle that
								// SaveCellInfo writes is therefore required.
								fontName = reader.ReadString();
								break;
							case "FontSize":
							{
								// float.Parse uses the current culture, matching the
								// culture-dependent Size.ToString() used when saving.
								cellInfo.FontInfo.Font = new Font(fontName, float.Parse(reader.ReadString()));
								break;
							}
							case "FontStyle":
							{
								// Each check is an exact equality, so only Bold, Italic and
								// BoldItalic add drawing styles; any other value builds a Regular
								// font.
								cellInfo.FontInfo.FontStyle = (FontStyle)int.Parse(reader.ReadString());
								System.Drawing.FontStyle	style = System.Drawing.FontStyle.Regular;
								if (cellInfo.FontInfo.FontStyle == FontStyle.Bold)
								{
									style |= System.Drawing.FontStyle.Bold;
								}
								if (cellInfo.FontInfo.FontStyle == FontStyle.Italic)
								{
									style |= System.Drawing.FontStyle.Italic;
								}
								if (cellInfo.FontInfo.FontStyle == FontStyle.BoldItalic)
								{
									style |= System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic;
								}
								// Takes the size from the Font built at FontSize, so FontStyle
								// must follow FontSize within the node.
								cellInfo.FontInfo.Font = new Font(fontName, cellInfo.FontInfo.Font.Size, style);
								break;
							}
							case "FontULine":
								cellInfo.FontInfo.FontULine = (FontULine)int.Parse(reader.ReadString());
								break;
							case "Apply":
								cellInfo.FontInfo.Apply = bool.Parse(reader.ReadString());
								break;
							case "BoxInfo":
							case "LineLeft":
							case "LineTop":
							case "LineRight":
							case "LineBottom":
							case "LineLeftUp":
							case "LineRightUp":
								// Border group elements only record their name. For example, after
								// <LineTop> a following <BorderStyle> sets LineTop.BorderStyle
								// instead of BoxInfo.BorderStyle.
								element = reader.Name;
								break;
							case "BoxType":
								cellInfo.BoxInfo.BoxType = (BoxType)int.Parse(reader.ReadString());
								break;
							case "BorderStyle":
								// If no border group has been seen yet, element is "", no branch
								// matches, and the value is skipped without being read.
								switch (element)
								{
									case "BoxInfo":
										cellInfo.BoxInfo.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
									case "LineLeft":
										cellInfo.LineLeft.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
									case "LineTop":
										cellInfo.LineTop.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
									case "LineRight":
										cellInfo.LineRight.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
									case "LineBottom":
										cellInfo.LineBottom.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
									case "LineLeftUp":
										cellInfo.LineLeftUp.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
									case "LineRightUp":
										cellInfo.LineRightUp.BorderStyle = (BorderStyle)int.Parse(reader.ReadString());
										break;
								}
								break;
							case "BorderColor":
								switch (element)
								{
									case "BoxInfo":
										// Rebuilds the colour from the signed ARGB integer that
										// SaveCellInfo writes with ToArgb().
										cellInfo.BoxInfo.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
									case "LineLeft":
										cellInfo.LineLeft.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
									case "LineTop":
										cellInfo.LineTop.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
									case "LineRight":
										cellInfo.LineRight.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
									case "LineBottom":
										cellInfo.LineBottom.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
									case "LineLeftUp":
										cellInfo.LineLeftUp.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
									case "LineRightUp":
										cellInfo.LineRightUp.BorderColor = Color.FromArgb(int.Parse(reader.ReadString()));
										break;
								}
								break;
							case "FixedBorderColor":
								switch (element)
								{
									case "BoxInfo":
										cellInfo.BoxInfo.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
									case "LineLeft":
										cellInfo.LineLeft.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
									case "LineTop":
										cellInfo.LineTop.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
									case "LineRight":
										cellInfo.LineRight.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
									case "LineBottom":
										cellInfo.LineBottom.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
									case "LineLeftUp":
										cellInfo.LineLeftUp.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
									case "LineRightUp":
										cellInfo.LineRightUp.FixedBorderColor = (xlColor)int.Parse(reader.ReadString());
										break;
								}
								break;
							case "PatternStyle":
								cellInfo.PatternInfo.PatternStyle = (PatternStyle)int.Parse(reader.ReadString());
								break;
							case "ForeColor":
								cellInfo.PatternInfo.ForeColor = Color.FromArgb(int.Parse(reader.ReadString()));
								break;
							case "BackColor":
								cellInfo.PatternInfo.BackColor = Color.FromArgb(int.Parse(reader.ReadString()));
								break;
							case "FixedForeColor":
								cellInfo.PatternInfo.FixedForeColor = (xlColor)int.Parse(reader.ReadString());
								break;
							case "FixedBackColor":
								cellInfo.PatternInfo.FixedBackColor = (xlColor)int.Parse(reader.ReadString());
								break;
							case "HorizontalAlignment":
								cellInfo.HorizontalAlignment = (HorizontalAlignment)int.Parse(reader.ReadString());
								break;
							case "VerticalAlignment":
								cellInfo.VerticalAlignment = (VerticalAlignment)int.Parse(reader.ReadString());
								break;
							case "Orientation":
								cellInfo.Orientation = (Orientation)int.Parse(reader.ReadString());
								break;
							case "WrapText":
								cellInfo.WrapText = bool.Parse(reader.ReadString());
								break;
							case "ShrinkToFit":
								cellInfo.ShrinkToFit = bool.Parse(reader.ReadString());
								break;
							case "MergeCells":
								cellInfo.MergeCells = bool.Parse(reader.ReadString());
								break;
							case "InfoKind":
								cellInfo.InfoKind = int.Parse(reader.ReadString());
								break;
						}
					}
					break;
					case XmlNodeType.EndElement:
					{
						// Closing tags of wrapper and leaf elements are ignored. Returning on one
						// of these three gives control back to the parent's loop, or to LoadFile
						// or LoadStream for the root.
						if (reader.Name == "BookInfo" ||
							reader.Name == "SheetInfo" ||
							reader.Name == "CellInfo")
						{
							return;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// ブック情報またはシート情報またはセル情報の保存
		/// </summary>
		private void SaveCellInfo(XmlTextWriter writer, CellInfo cellInfo)
		{
			// A node with InfoKind ≤ 0 is written as the namespaced BookInfo root, carrying the
			// report type and Excel file name. A node with InfoKind 1 becomes SheetInfo, and any
			// other value becomes CellInfo.
			if (cellInfo.InfoKind <= 0)
			{
				writer.WriteStartElement("BookInfo", "http://www.celldesigner.example/excelcreator/celldesigner");
				writer.WriteElementString("ReportType", ((int)reportType).ToString());
				writer.WriteElementString("ExcelFile", excelFileName);
			}
			else
			{
				writer.WriteStartElement(cellInfo.InfoKind == 1 ? "SheetInfo" : "CellInfo");
			}

			writer.WriteElementString("Id", cellInfo.ID);
			writer.WriteStartElement("Position");
				writer.WriteElementString("StartRowIndex", cellInfo.CellPosition.StartRowIndex.ToString());
				writer.WriteElementString("StartColumnIndex", cellInfo.CellPosition.StartColumnIndex.ToString());
				writer.WriteElementString("EndRowIndex", cellInfo.CellPosition.EndRowIndex.ToString());
				writer.WriteElementString("EndColumnIndex", cellInfo.CellPosition.EndColumnIndex.ToString());
				writer.WriteElementString("RangeCell", cellInfo.CellPosition.RangeCell.ToString());
			writer.WriteEndElement();	//"Position"

			writer.WriteStartElement("CellValue");
				writer.WriteElementString("DisplayMember", cellInfo.CellValue.DisplayMember);
				writer.WriteElementString("DataType", ((int)cellInfo.CellValue.DataType).ToString());
				writer.WriteElementString("CellComment", cellInfo.CellValue.Comment);
			writer.WriteEndElement();	//"CellValue"

			writer.WriteElementString("CellType", ((int)cellInfo.CellType).ToString());

			// The Repeat group is written only for repeating nodes. When it is absent, loading
			// leaves the CellInfo defaults in place.
			if (cellInfo.RepeatInfo.RepeatType != RepeatType.None)
			{
				writer.WriteStartElement("Repeat");
					writer.WriteElementString("RepeatType", ((int)cellInfo.RepeatInfo.RepeatType).ToString());
					writer.WriteElementString("RepeatTimes", cellInfo.RepeatInfo.RepeatTimes.ToString());
					writer.WriteElementString("RepeatLength", cellInfo.RepeatInfo.RepeatLength.ToString());
					writer.WriteElementString("RepeatCondition", ((int)cellInfo.RepeatInfo.RepeatCondition).ToString());
					writer.WriteElementString("RepeatComment", cellInfo.RepeatInfo.Comment);
				writer.WriteEndElement();	//"Repeat"
			}

			writer.WriteElementString("Format", cellInfo.Format);

			// Font settings are written only when Apply is true, so a file never holds a FontInfo
			// group with Apply false.
			if (cellInfo.FontInfo.Apply)
			{
				writer.WriteStartElement("FontInfo");
					writer.WriteElementString("FontName", cellInfo.FontInfo.Font.Name);
					writer.WriteElementString("FontSize", cellInfo.FontInfo.Font.Size.ToString());
					writer.WriteElementString("FontStyle", ((int)cellInfo.FontInfo.FontStyle).ToString());
					writer.WriteElementString("FontULine", ((int)cellInfo.FontInfo.FontULine).ToString());
					writer.WriteElementString("Apply", cellInfo.FontInfo.Apply.ToString());
				writer.WriteEndElement();	//"FontInfo"
			}

			// A style whose integer value is int.MaxValue marks the border as unset, and no group
			// is written for it. The six line groups below use the same rule, as does PatternInfo
			// with its pattern style.
			if ((int)cellInfo.BoxInfo.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("BoxInfo");
					writer.WriteElementString("BoxType", ((int)cellInfo.BoxInfo.BoxType).ToString());
					writer.WriteElementString("BorderStyle", ((int)cellInfo.BoxInfo.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.BoxInfo.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.BoxInfo.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"BoxInfo"
			}

			if ((int)cellInfo.LineLeft.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("LineLeft");
					writer.WriteElementString("BorderStyle", ((int)cellInfo.LineLeft.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.LineLeft.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.LineLeft.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"LineLeft"
			}

			if ((int)cellInfo.LineTop.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("LineTop");
					writer.WriteElementString("BorderStyle", ((int)cellInfo.LineTop.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.LineTop.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.LineTop.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"LineTop"
			}

			if ((int)cellInfo.LineRight.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("LineRight");
					writer.WriteElementString("BorderStyle", ((int)cellInfo.LineRight.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.LineRight.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.LineRight.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"LineRight"
			}

			if ((int)cellInfo.LineBottom.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("LineBottom");
					writer.WriteElementString("BorderStyle", ((int)cellInfo.LineBottom.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.LineBottom.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.LineBottom.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"LineBottom"
			}

			if ((int)cellInfo.LineLeftUp.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("LineLeftUp");
					writer.WriteElementString("BorderStyle", ((int)cellInfo.LineLeftUp.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.LineLeftUp.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.LineLeftUp.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"LineLeftUp"
			}

			if ((int)cellInfo.LineRightUp.BorderStyle != int.MaxValue)
			{
				writer.WriteStartElement("LineRightUp");
					writer.WriteElementString("BorderStyle", ((int)cellInfo.LineRightUp.BorderStyle).ToString());
					writer.WriteElementString("BorderColor", cellInfo.LineRightUp.BorderColor.ToArgb().ToString());
					writer.WriteElementString("FixedBorderColor", ((int)cellInfo.LineRightUp.FixedBorderColor).ToString());
				writer.WriteEndElement();	//"LineRightUp"
			}

			if ((int)cellInfo.PatternInfo.PatternStyle != int.MaxValue)
			{
				writer.WriteStartElement("PatternInfo");
					writer.WriteElementString("PatternStyle", ((int)cellInfo.PatternInfo.PatternStyle).ToString());
					writer.WriteElementString("ForeColor", cellInfo.PatternInfo.ForeColor.ToArgb().ToString());
					writer.WriteElementString("BackColor", cellInfo.PatternInfo.BackColor.ToArgb().ToString());
					writer.WriteElementString("FixedForeColor", ((int)cellInfo.PatternInfo.FixedForeColor).ToString());
					writer.WriteElementString("FixedBackColor", ((int)cellInfo.PatternInfo.FixedBackColor).ToString());
				writer.WriteEndElement();	//"PatternInfo"
			}

			writer.WriteElementString("HorizontalAlignment", ((int)cellInfo.HorizontalAlignment).ToString());
			writer.WriteElementString("VerticalAlignment", ((int)cellInfo.VerticalAlignment).ToString());
			writer.WriteElementString("Orientation", ((int)cellInfo.Orientation).ToString());
			writer.WriteElementString("WrapText", cellInfo.WrapText.ToString());
			writer.WriteElementString("ShrinkToFit", cellInfo.ShrinkToFit.ToString());
			writer.WriteElementString("MergeCells", cellInfo.MergeCells.ToString());
			// InfoKind is saved in every node and read back by LoadCellInfo. This is how
			// GenerateCode later tells cells apart from sheets and the book.
			writer.WriteElementString("InfoKind", cellInfo.InfoKind.ToString());

			// Children are written after all of the parent's own elements and nested inside the
			// parent's element, in collection order.
			foreach (CellInfo childInfo in cellInfo.CellInfoes)
			{
				SaveCellInfo(writer, childInfo);		//	再帰的にセル情報を保存
			}

			writer.WriteEndElement();	//"BookInfo" or "SheetInfo" or "CellInfo"
		}

		/// <summary>
		///	「.」より左側の文字列
		/// </summary>
		private string GetTableName(string displayMember)
		{
			string	result = "";
			// Takes the text before the first '.'. For "Orders.Amount" it returns "Orders", for
			// "a.b.c" it returns "a", and with no '.' it returns "".
			int		delimit = displayMember.IndexOf(".");

			if (delimit >= 0)
			{
				result = displayMember.Substring(0, delimit);
			}
			return result;
		}

		/// <summary>
		///	「.」より右側の文字列
		/// </summary>
		private string GetFieldName(string displayMember)
		{
			string	result = "";
			int		delimit = displayMember.IndexOf(".");

			if (delimit >= 0)
			{
				// Takes the text after the first '.'. For "Orders.Amount" it returns "Amount", for
				// "a.b.c" it returns "b.c", and with no '.' it returns "".
				result = displayMember.Substring(delimit+1, displayMember.Length-delimit-1);
			}
			return result;
		}

		/// <summary>
		///	ソースコードの生成
		/// </summary>
		private string GenerateCode(CellInfo cellInfo, string componentName, string dataSetName, string counterName, bool basic, RepeatType repeatType, int level)
		{
			string	result = "";
			// Prefix that fully qualifies each enum value in the generated code, for example
			// JalvoRia.ExcelCreator.BorderStyle.Thin.
			string	header = "JalvoRia.ExcelCreator.";
			// Four spaces per repeat nesting level. Level 0 has no indent and a cell inside one
			// loop has four spaces.
			string	indent = new string(' ', 4*level);

			switch (cellInfo.InfoKind)
			{
				// Only nodes with InfoKind 2 emit statements. Any other kind goes to the default
				// branch, which only recurses into its children.
				case 2:
				{
					//	ExcelCell
					string	function = "";
					switch (cellInfo.CellType)
					{
						case CellType.Normal:
							// The address is CellPosition.ToString(). Inside a loop, the enclosing
							// loop's variable is appended: (char)(105 + level - 1) at level 1 is
							// 'i', the variable declared by the parent at level 0. A Row repeat
							// adds ", 0, i" and a Column repeat adds ", i, 0".
							function = string.Format(".Cell(\"{0}\"", cellInfo.CellPosition.ToString());
							if (repeatType == RepeatType.Row)
							{
								function += string.Format(", 0, {0}", (char)(105 + level - 1));
							}
							else if (repeatType == RepeatType.Column)
							{
								function += string.Format(", {0}, 0", (char)(105 + level - 1));
							}
							function += ")";
							break;
						case CellType.CellCopy:
							// A single-cell copy passes the column first and then the row, and
							// takes the same loop offset. The four-value range form gets no loop
							// offset.
							if (!cellInfo.CellPosition.RangeCell)
							{
								function = string.Format(".Pos({0}, {1}", cellInfo.CellPosition.StartColumnIndex, cellInfo.CellPosition.StartRowIndex);
								if (repeatType == RepeatType.Row)
								{
									function += string.Format(", 0, {0}", (char)(105 + level - 1));
								}
								else if (repeatType == RepeatType.Column)
								{
									function += string.Format(", {0}, 0", (char)(105 + level - 1));
								}
								function += ")";
							}
							else
							{
								function = string.Format(".Pos({0}, {1}, {2}, {3})",
									cellInfo.CellPosition.StartColumnIndex,
									cellInfo.CellPosition.StartRowIndex,
									cellInfo.CellPosition.EndColumnIndex,
									cellInfo.CellPosition.EndRowIndex);
							}
							break;
						default:
							// Any other cell type addresses the cell by its ID text instead of its
							// position.
							function = string.Format(".Cell(\"{0}\"", cellInfo.ID);
							if (repeatType == RepeatType.Row)
							{
								function += string.Format(", 0, {0}", (char)(105 + level - 1));
							}
							else if (repeatType == RepeatType.Column)
							{
								function += string.Format(", {0}, 0", (char)(105 + level - 1));
							}
							function += ")";
							break;
					}

					//	値
					if (!string.IsNullOrEmpty(cellInfo.CellValue.DisplayMember) || cellInfo.CellValue.DataType == DataType.Bitmap)
					{
						// When a data column is bound, the value is read from the DataSet;
						// otherwise this branch is reached only for a Bitmap cell with no binding.
						if (!string.IsNullOrEmpty(cellInfo.CellValue.DisplayMember))
						{
							string	value = !basic ? "{0}.Tables[\"{1}\"].Rows[{2}][\"{3}\"]" : "{0}.Tables(\"{1}\").Rows({2})(\"{3}\")";
							// Formats the data expression. With dataSetName "ds", DisplayMember
							// "Orders.Amount" and an empty counter name, C# gets
							// ds.Tables["Orders"].Rows[row]["Amount"] and VB gets
							// ds.Tables("Orders").Rows(row)("Amount"). The row index is the
							// counter, not a loop variable.
							value = string.Format(value, dataSetName, GetTableName(cellInfo.CellValue.DisplayMember), counterName.Length != 0 ? counterName : "row", GetFieldName(cellInfo.CellValue.DisplayMember));
							switch (cellInfo.CellValue.DataType)
							{
								case DataType.String:
								case DataType.DateTime:
								{
									result += indent + componentName + function + ".Str = (" + value + ").ToString()";
									break;
								}
								case DataType.Integer:
								{
									result += indent + componentName + function + ".Value = System.Convert.ToInt32(" + value + ")";
									break;
								}
								case DataType.Double:
								{
									result += indent + componentName + function + ".Value = System.Convert.ToDouble(" + value + ")";
									break;
								}
								case DataType.Decimal:
								{
									result += indent + componentName + function + ".Value = System.Convert.ToDouble(" + value + ")";
									break;
								}
								case DataType.Boolean:
								case DataType.Bitmap:
								{
									// Boolean and Bitmap values are assigned without any
									// conversion.
									result += indent + componentName + function + ".Value = " + value;
									break;
								}
							}
							// C# statements end with ';' and VB statements do not; every later
							// statement follows the same pattern, followed by CRLF.
							if (!basic)
							{
								result += ";";
							}
							result += "\r\n";
						}
						else
						{
							// For an unbound Bitmap cell, the Comment text is inserted verbatim as
							// the right-hand expression, so it must be valid code in the target
							// language.
							result += indent + "" + componentName + function + ".Value = " + cellInfo.CellValue.Comment;
							if (!basic)
							{
								result += ";";
							}
							result += "\r\n";
						}
					}

					//	フォーマット
					if (cellInfo.Format.Length != 0)
					{
						// The format is emitted as a string literal. VB doubles each quote. C#
						// escapes backslashes first and quotes second, so the backslashes added
						// for quotes are not doubled again. For example, #,##0"pcs" becomes
						// #,##0\"pcs\" in C# and #,##0""pcs"" in VB.
						result += indent + componentName + function + ".Attr.Format = \"" + (basic ? cellInfo.Format.Replace("\"", "\"\"") : cellInfo.Format.Replace("\\", "\\\\").Replace("\"", "\\\"")) + "\"";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	フォント
					if (cellInfo.FontInfo.Apply)
					{
						result += indent + componentName + function + ".Attr.FontName = \"" + cellInfo.FontInfo.Font.Name + "\"";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";

						// The float size is concatenated with current-culture formatting, so a
						// culture with a decimal comma would write a comma into the source.
						result += indent + componentName + function + ".Attr.FontPoint = " + cellInfo.FontInfo.Font.Size;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";

						// The enum member name from ToString() is written after the qualifying
						// prefix, so the designer's enum names must exist in the library enum of
						// the same name.
						string	fontStyle = header + "FontStyle." + cellInfo.FontInfo.FontStyle.ToString();
						result += indent + componentName + function + ".Attr.FontStyle = " + fontStyle;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";

						string	fontULine = header + "FontULine." + cellInfo.FontInfo.FontULine.ToString();
						result += indent + componentName + function + ".Attr.FontULine = " + fontULine;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	罫線
					if ((int)cellInfo.BoxInfo.BorderStyle != int.MaxValue && cellInfo.BoxInfo.BorderStyle != BorderStyle.None)
					{
						// Reached only for a box border that is set and is not None. The
						// designer's BoxType values are renamed to the library's Box, Ltc, Over,
						// Under, Left and Right.
						string	arguments = "";
						switch(cellInfo.BoxInfo.BoxType)
						{
							case BoxType.LineBox:	arguments = header + "BoxType.Box"; break;
							case BoxType.LineLtc:	arguments = header + "BoxType.Ltc"; break;
							case BoxType.LineOver:	arguments = header + "BoxType.Over"; break;
							case BoxType.LineUnder:	arguments = header + "BoxType.Under"; break;
							case BoxType.LineLeft:	arguments = header + "BoxType.Left"; break;
							case BoxType.LineRight:	arguments = header + "BoxType.Right"; break;
						}
						// GetLineArgument adds the style and the colour, giving Box(type, style,
						// colour).
						arguments += ", " + this.GetLineArgument(cellInfo.BoxInfo);

						result += indent + componentName + function + ".Attr.Box(" + arguments + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	左罫線
					if ((int)cellInfo.LineLeft.BorderStyle != int.MaxValue && cellInfo.LineLeft.BorderStyle != BorderStyle.None)
					{
						result += indent + componentName + function + ".Attr.LineLeft(" + this.GetLineArgument(cellInfo.LineLeft) + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	上罫線
					if ((int)cellInfo.LineTop.BorderStyle != int.MaxValue && cellInfo.LineTop.BorderStyle != BorderStyle.None)
					{
						result += indent + componentName + function + ".Attr.LineTop(" + this.GetLineArgument(cellInfo.LineTop) + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	右罫線
					if ((int)cellInfo.LineRight.BorderStyle != int.MaxValue && cellInfo.LineRight.BorderStyle != BorderStyle.None)
					{
						result += indent + componentName + function + ".Attr.LineRight(" + this.GetLineArgument(cellInfo.LineRight) + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	下罫線
					if ((int)cellInfo.LineBottom.BorderStyle != int.MaxValue && cellInfo.LineBottom.BorderStyle != BorderStyle.None)
					{
						result += indent + componentName + function + ".Attr.LineBottom(" + this.GetLineArgument(cellInfo.LineBottom) + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	左上がり罫線
					if ((int)cellInfo.LineLeftUp.BorderStyle != int.MaxValue && cellInfo.LineLeftUp.BorderStyle != BorderStyle.None)
					{
						result += indent + componentName + function + ".Attr.LineLeftUp(" + this.GetLineArgument(cellInfo.LineLeftUp) + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	右上がり罫線
					if ((int)cellInfo.LineRightUp.BorderStyle != int.MaxValue && cellInfo.LineRightUp.BorderStyle != BorderStyle.None)
					{
						result += indent + componentName + function + ".Attr.LineRightUp(" + this.GetLineArgument(cellInfo.LineRightUp) + ")";
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//	パターン
					if ((int)cellInfo.PatternInfo.PatternStyle != int.MaxValue && cellInfo.PatternInfo.PatternStyle != PatternStyle.None)
					{
						// Reached only for a pattern that is set and is not None. The designer's
						// pattern names are mapped to the library's names, for example Gray50 to
						// MediumGray and Gray12_5 to Gray125.
						result += indent + componentName + function + ".Attr.Pattern = ";
						string	argument = "";
						switch(cellInfo.PatternInfo.PatternStyle)
						{
							case PatternStyle.Solid:			argument = header + "Pattern.Solid"; break;
							case PatternStyle.Gray50:			argument = header + "Pattern.MediumGray"; break;
							case PatternStyle.Gray75:			argument = header + "Pattern.DarkGray"; break;
							case PatternStyle.Gray25:			argument = header + "Pattern.LightGray"; break;
							case PatternStyle.HorzStripe:		argument = header + "Pattern.DarkHorizontal"; break;
							case PatternStyle.VertStripe:		argument = header + "Pattern.DarkVertical"; break;
							case PatternStyle.ReverseDiagStripe:argument = header + "Pattern.DarkDown"; break;
							case PatternStyle.DiagStripe:		argument = header + "Pattern.DarkUp"; break;
							case PatternStyle.DiagCrosshatch:	argument = header + "Pattern.DarkGrid"; break;
							case PatternStyle.ThickDiagCrosshatch:argument = header + "Pattern.DarkTrellis"; break;
							case PatternStyle.ThinHorzStripe:	argument = header + "Pattern.LightHorizontal"; break;
							case PatternStyle.ThinVertStripe:	argument = header + "Pattern.LightVertical"; break;
							case PatternStyle.ThinReverseDiagStripe:argument = header + "Pattern.LightDown"; break;
							case PatternStyle.ThinDiagStripe:	argument = header + "Pattern.LightUp"; break;
							case PatternStyle.ThinHorzCrosshatch:argument = header + "Pattern.LightGrid"; break;
							case PatternStyle.ThinDiagCrosshatch:argument = header + "Pattern.LightTrellis"; break;
							case PatternStyle.Gray12_5:			argument = header + "Pattern.Gray125"; break;
							case PatternStyle.Gray6_25:			argument = header + "Pattern.Gray0625"; break;
						}
						result += argument;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";

						// For xls, a background colour is emitted only when a palette colour is
						// chosen. For xlsx, a palette colour goes to BackColor2; otherwise an RGB
						// BackColor is written unless the colour is Color.Empty.
						if (fileType == ExcelFileType.xls && cellInfo.PatternInfo.FixedBackColor != xlColor.None)
						{
							result += indent + componentName + function + ".Attr.BackColor = ";
							result += header + "xlColor." + (cellInfo.PatternInfo.FixedBackColor).ToString();
							if (!basic)
							{
								result += ";";
							}
							result += "\r\n";
						}
						else if (fileType == ExcelFileType.xlsx)
						{
							if (cellInfo.PatternInfo.FixedBackColor != xlColor.None)
							{
								result += indent + componentName + function + ".Attr.BackColor2 = ";
								result += header + "xlColor." + cellInfo.PatternInfo.FixedBackColor.ToString();
								if (!basic)
								{
									result += ";";
								}
								result += "\r\n";
							}
							else
							{
								if (!cellInfo.PatternInfo.BackColor.IsEmpty)
								{
									result += indent + componentName + function + ".Attr.BackColor = ";
									// Only R, G and B are emitted, so the generated Color.FromArgb
									// drops any alpha. The generated code needs System.Drawing in
									// scope for Color.
									result += string.Format("Color.FromArgb({0}, {1}, {2})", cellInfo.PatternInfo.BackColor.R, cellInfo.PatternInfo.BackColor.G, cellInfo.PatternInfo.BackColor.B);
									if (!basic)
									{
										result += ";";
									}
									result += "\r\n";
								}
							}
						}

						// The foreground colour follows the same xls and xlsx rules as the
						// background colour, using ForeColor2 for an xlsx palette colour.
						if (fileType == ExcelFileType.xls && cellInfo.PatternInfo.FixedForeColor != xlColor.None)
						{
							result += indent + componentName + function + ".Attr.ForeColor = ";
							result += header + "xlColor." + cellInfo.PatternInfo.FixedForeColor.ToString();
							if (!basic)
							{
								result += ";";
							}
							result += "\r\n";
						}
						else if (fileType == ExcelFileType.xlsx)
						{
							if (cellInfo.PatternInfo.FixedForeColor != xlColor.None)
							{
								result += indent + componentName + function + ".Attr.ForeColor2 = ";
								result += header + "xlColor." + cellInfo.PatternInfo.FixedForeColor.ToString();
								if (!basic)
								{
									result += ";";
								}
								result += "\r\n";
							}
							else
							{
								if (!cellInfo.PatternInfo.ForeColor.IsEmpty)
								{
									result += indent + componentName + function + ".Attr.ForeColor = ";
									result += string.Format("Color.FromArgb({0}, {1}, {2})", cellInfo.PatternInfo.ForeColor.R, cellInfo.PatternInfo.ForeColor.G, cellInfo.PatternInfo.ForeColor.B);
									if (!basic)
									{
										result += ";";
									}
									result += "\r\n";
								}
							}
						}
					}
					//水平方向の位置揃え
					if (cellInfo.HorizontalAlignment != HorizontalAlignment.None)
					{
						// Each alignment other than None is written as a qualified library enum
						// name; the vertical alignment and orientation blocks below do the same.
						result += indent + componentName + function + ".Attr.HorizontalAlignment = ";
						string	argument = "";
						switch(cellInfo.HorizontalAlignment)
						{
							case HorizontalAlignment.Left:				argument = header + "HorizontalAlignment.Left"; break;
							case HorizontalAlignment.Center:			argument = header + "HorizontalAlignment.Center"; break;
							case HorizontalAlignment.Right:				argument = header + "HorizontalAlignment.Right"; break;
							case HorizontalAlignment.Fill:				argument = header + "HorizontalAlignment.Fill"; break;
							case HorizontalAlignment.Justify:			argument = header + "HorizontalAlignment.Justify"; break;
							case HorizontalAlignment.CenterContinuous:	argument = header + "HorizontalAlignment.CenterContinuous"; break;
							case HorizontalAlignment.Distributed:		argument = header + "HorizontalAlignment.Distributed"; break;
						}
						result += argument;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//垂直方向の位置揃え
					if (cellInfo.VerticalAlignment != VerticalAlignment.None)
					{
						result += indent + componentName + function + ".Attr.VerticalAlignment = ";
						string	argument = "";
						switch(cellInfo.VerticalAlignment)
						{
							case VerticalAlignment.Top:			argument = header + "VerticalAlignment.Top"; break;
							case VerticalAlignment.Bottom:		argument = header + "VerticalAlignment.Bottom"; break;
							case VerticalAlignment.Justify:		argument = header + "VerticalAlignment.Justify"; break;
							case VerticalAlignment.Distributed:	argument = header + "VerticalAlignment.Distributed"; break;
						}
						result += argument;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					if (cellInfo.Orientation != Orientation.None)
					{
						result += indent + componentName + function + ".Attr.Orientation = ";
						string	argument = "";
						switch(cellInfo.Orientation)
						{
							case Orientation.Vert:	argument = header + "Orientation.Vert"; break;
							case Orientation.RvTurn90:	argument = header + "Orientation.RvTurn90"; break;
							case Orientation.Turn90:	argument = header + "Orientation.Turn90"; break;
						}
						result += argument;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//折り返し表示指定
					if (cellInfo.WrapText)
					{
						// Boolean literals are spelled True in VB and true in C#.
						string value = basic ? "True" : "true";
						result += indent + componentName + function + ".Attr.WrapText = " + value;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//縮小して全体を表示
					if (cellInfo.ShrinkToFit)
					{
						string value = basic ? "True" : "true";
						result += indent + componentName + function + ".Attr.ShrinkToFit = " + value;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}
					//セルを組み合わせる
					if (cellInfo.CellPosition.RangeCell && cellInfo.MergeCells)
					{
						// A merge statement is written only for range positions; MergeCells on a
						// single cell is ignored.
						string value = basic ? "True" : "true";
						result += indent + componentName + function + ".Attr.MergeCells = " + value;
						if (!basic)
						{
							result += ";";
						}
						result += "\r\n";
					}

					//	繰返し
					if (cellInfo.RepeatInfo.RepeatType != RepeatType.None)
					{
						// Loop variable for this nesting level: level 0 declares 'i' and level 1
						// declares 'j'. Children at level + 1 reference it as (char)(105 + (level
						// + 1) - 1), the same letter.
						char	c = (char)(105 + level);
						string	loopVariable = c.ToString();		//	新しい変数
						// A length of 1 steps with ++; otherwise the variable advances by the
						// length, so each pass moves one block of rows or columns.
						string	add = cellInfo.RepeatInfo.RepeatLength != 1 ? (loopVariable + " += " + cellInfo.RepeatInfo.RepeatLength) : loopVariable + "++";

						if (!basic)
						{
							// With RepeatTimes 5 and RepeatLength 2 at level 0, this writes for
							// (int i = 0; i < 10; i += 2), so i takes the values 0, 2, 4, 6 and 8.
							result += indent + string.Format("for (int {0} = 0; {0} < {1}; {2})\r\n", loopVariable, cellInfo.RepeatInfo.RepeatTimes*cellInfo.RepeatInfo.RepeatLength, add);
							result += indent + "{\r\n";
						}
						else
						{
							string step = cellInfo.RepeatInfo.RepeatLength != 1 ? (" Step " + cellInfo.RepeatInfo.RepeatLength) : "";
							// The same settings give For i As Integer = 0 To 9 Step 2. When
							// RepeatTimes is 0, the upper bound is written as 0.
							result += indent + string.Format("For {0} As Integer = 0 To {1}{2}\r\n", loopVariable, cellInfo.RepeatInfo.RepeatTimes == 0 ? 0 : (cellInfo.RepeatInfo.RepeatTimes*cellInfo.RepeatInfo.RepeatLength - 1), step);
						}
						foreach (CellInfo childInfo in cellInfo.CellInfoes)
						{
							// Children are generated one level deeper with this node's repeat
							// type, so their addresses carry this loop's variable as an offset.
							// The repeating cell's own statements come before the loop.
							result += GenerateCode(childInfo, componentName, dataSetName, counterName, basic, cellInfo.RepeatInfo.RepeatType, level+1);		//	再帰的にセルファンクションを生成する
						}
						if (!basic)
						{
							result += indent + "}\r\n";
						}
						else
						{
							result += indent + string.Format("Next {0}\r\n", (char)(105 + level));
						}
					}
					else
					{
						foreach (CellInfo childInfo in cellInfo.CellInfoes)
						{
							// Children of a non-repeating cell stay at the same level and receive
							// RepeatType.None, so their addresses get no loop offset even inside
							// an outer loop.
							result += GenerateCode(childInfo, componentName, dataSetName, counterName, basic, RepeatType.None, level);		//	再帰的にセルファンクションを生成する
						}
					}
				}
				break;
				default:
				{
					// Book, sheet and other non-cell nodes emit nothing themselves; only their
					// descendants produce code, at the same indent level.
					foreach (CellInfo childInfo in cellInfo.CellInfoes)
					{
						result += GenerateCode(childInfo, componentName, dataSetName, counterName, basic, RepeatType.None, level);		//	再帰的にセルファンクションを生成する
					}
				}
				break;
			}

			return result;
		}

		/// <summary>
		/// One segment of a '/' path: an ID, plus an Index that is 0 when the segment has no
		/// subscript and positive otherwise.
		/// </summary>
		private struct Variable
		{
			public string	ID;
			public int		Index;
		}
		/// <summary>
		/// Resolves a '/'-separated path of IDs to a node, starting from currentInfo, or from the
		/// root when the path begins with '/'. The row and column offsets come back through the out
		/// parameters. For example, "/Sheet1/Total" splits into "", "Sheet1" and "Total", which
		/// resolves to the root, then its child Sheet1, then that node's child Total. An empty or
		/// unknown segment throws ApplicationException.
		/// </summary>
		private CellInfo GetCellInfo(string path, out int rowOffset, out int columnOffset)
		{
			List<Variable>	variables = GetVariables(path);
			int				i = 0;
			CellInfo		cellInfo = currentInfo;
			int				row = currentRowOffset;
			int				column = currentColumnOffset;

			// Split yields at least one element, so variables[0] exists. An empty first segment
			// means the path began with '/', which selects the root with zero offsets and skips
			// that segment.
			if (variables[0].ID == "")		//	パスが'/'で始まっている場合はルートとする
			{
				cellInfo = bookInfo;
				row = 0;
				column = 0;
				i++;
			}

			while (i < variables.Count)
			{
				Variable	variable = variables[i];
				// An empty segment, as in "a//b", a trailing '/' or "/" alone, is rejected; the
				// message reports its 1-based position.
				if (variable.ID == "")
				{
					throw new ApplicationException(string.Format("'{0}'の{1}番目の変数名が空です。", path, i+1));
				}

				CellInfo	childInfo = null;
				// The first child whose ID matches is taken. Only IDs are compared; the parsed
				// Index plays no part in this match.
				foreach (CellInfo info in cellInfo.CellInfoes)
				{
					if (info.ID == variable.ID)
					{
						childInfo = info;
						break;
					}
				}
				if (childInfo == null)
				{
					throw new ApplicationException(string.Format("'{0}'の変数'{1}'は存在しません", path, variable.ID));
				}

				cellInfo = childInfo;
				i++;
			}

			// The offsets are passed on as they were found, either the current ones or 0 for a
			// path from the root; the walk down the tree does not change them.
			rowOffset = row;
			columnOffset = column;
			return cellInfo;
		}

		/// <summary>
		///	'/'境界で変数リストを作る
		/// </summary>
		private List<Variable> GetVariables(string path)
		{
			List<Variable>	result = new List<Variable>();

			// For "a/b" this gives "a" and "b"; for "/a" it gives "" and "a". Empty segments are
			// kept so that GetCellInfo can detect them.
			string[] elements = path.Split('/');
			if (elements.Length == 0)
			{
				throw new ApplicationException("空の引数です");
			}

			foreach (string element in elements)
			{
				Variable	variable;
				// A segment such as "Row[3]" gives ID "Row" and Index 3. Text after ']' is
				// ignored, and the ID is trimmed.
				int			left = element.IndexOf('[');
				if (left >= 0)
				{
					variable.ID = element.Substring(0, left).Trim();
					int right = element.IndexOf(']');
					// Throws when there is no ']' (IndexOf returns -1) or when the first ']' comes
					// before '['.
					if (right < left)
					{
						throw new ApplicationException("'['に対する']'がありません");
					}
					string	indexString = element.Substring(left+1, right-left-1);
					// The subscript must be an integer of at least 1, so "Row[0]", "Row[-1]" and
					// "Row[x]" all throw.
					if (!int.TryParse(indexString, out variable.Index) || variable.Index <= 0)
					{
						throw new ApplicationException("配列の添え字に間違いがあります");
					}
				}
				else
				{
					// A segment without '[' is taken as a trimmed ID with Index 0.
					variable.ID = element.Trim();
					variable.Index = 0;
				}
				result.Add(variable);
			}

			return result;
		}

		/// <summary>
		/// 罫線情報
		/// </summary>
		private string GetLineArgument(BorderInfo borderInfo)
		{
			// Builds "style, colour" for the Box and Line calls. For example, a Thin xls border
			// with no palette colour gives JalvoRia.ExcelCreator.BorderStyle.Thin,
			// JalvoRia.ExcelCreator.xlColor.Auto.
			string	result = "";
			string	header = "JalvoRia.ExcelCreator.";

			// A style outside these cases leaves the style part empty. GenerateCode calls this
			// method only for borders that are set and are not None.
			switch (borderInfo.BorderStyle)
			{
				case BorderStyle.Thin:				result = header + "BorderStyle.Thin"; break;
				case BorderStyle.Medium:			result = header + "BorderStyle.Medium"; break;
				case BorderStyle.Dashed:			result = header + "BorderStyle.Dashed"; break;
				case BorderStyle.Dotted:			result = header + "BorderStyle.Dotted"; break;
				case BorderStyle.Thick:				result = header + "BorderStyle.Thick"; break;
				case BorderStyle.Double:			result = header + "BorderStyle.Double"; break;
				case BorderStyle.Hair:				result = header + "BorderStyle.Hair"; break;
				case BorderStyle.MediumDashed:		result = header + "BorderStyle.MediumDashed"; break;
				case BorderStyle.DashDot:			result = header + "BorderStyle.DashDot"; break;
				case BorderStyle.MediumDashDot:		result = header + "BorderStyle.MediumDashDot"; break;
				case BorderStyle.DashDotDot:		result = header + "BorderStyle.DashDotDot"; break;
				case BorderStyle.MediumDashDotDot:	result = header + "BorderStyle.MediumDashDotDot"; break;
				case BorderStyle.SlantDashDot:		result = header + "BorderStyle.SlantDashDot"; break;
			}
			result += ", ";

			// A palette colour is used whenever one is chosen. For xls without one, Auto is
			// written, because xls output uses only palette colours.
			if (fileType == ExcelFileType.xls || borderInfo.FixedBorderColor != xlColor.None)
			{
				string function = borderInfo.FixedBorderColor != xlColor.None ? borderInfo.FixedBorderColor.ToString() : "Auto";
				result += header + "xlColor." + function;
			}
			else
			{
				// For xlsx without a palette colour, the RGB components are written and alpha is
				// dropped, so an unset colour gives whatever R, G and B values Color holds.
				result += string.Format("Color.FromArgb({0}, {1}, {2})", borderInfo.BorderColor.R, borderInfo.BorderColor.G, borderInfo.BorderColor.B);
			}

			return result;
		}
	}
}
