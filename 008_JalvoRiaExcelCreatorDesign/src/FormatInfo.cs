/*
 * Describes cell formatting edited in a property grid: borders, box borders, fonts and fill
 * patterns. Each type names its own converter, and its ToString gives the summary text shown
 * beside the collapsed property. BoxInfo reuses BorderInfo's style and colors and adds a box kind.
 * Colors can be set both as a Color and as an xlColor value.
 */
using System.ComponentModel;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// BorderInfo クラスのプロパティです。
	/// </summary>
	[TypeConverter(typeof(BorderInfoConverter))]
	public class BorderInfo
	{
		/// <summary>
		/// BorderInfo オブジェクトのテキスト表現を返します。
		/// </summary>
		/// <returns>BorderInfo オブジェクトのテキスト表現。</returns>
		public override string ToString()
		{
			return borderStyle.ToString();
		}

		/// <summary>
		/// Protected so that BoxInfo can read the style in its own ToString. It starts as 設定しない.
		/// </summary>
		protected BorderStyle borderStyle = BorderStyle.設定しない;
		protected Color borderColor;
		protected xlColor fixedBorderColor;

		[Description("罫線の種別を設定します。")]
		[PropertyDisplayName("罫線の種別")]
		public BorderStyle BorderStyle
		{
			get { return borderStyle; }
			set { borderStyle = value; }
		}

		[Description("罫線の色を設定します。")]
		[PropertyDisplayName("罫線の色")]
		public Color BorderColor
		{
			get { return borderColor; }
			set { borderColor = value; }
		}

		[Description("罫線の色(定数)を設定します。")]
		[PropertyDisplayName("罫線の色(定数)")]
		public xlColor FixedBorderColor
		{
			get { return fixedBorderColor; }
			set { fixedBorderColor = value; }
		}
	}

	/// <summary>
	/// BoxInfo クラスのプロパティです。
	/// </summary>
	[TypeConverter(typeof(BoxInfoConverter))]
	public class BoxInfo : BorderInfo
	{
		private BoxType boxType;

		[Description("箱型罫線の種別を設定します。")]
		[PropertyDisplayName("箱型罫線の種別")]
		public BoxType BoxType
		{
			get { return boxType; }
			set { boxType = value; }
		}

		/// <summary>
		/// BoxInfo オブジェクトのテキスト表現を返します。
		/// </summary>
		/// <returns>BoxInfo オブジェクトのテキスト表現。</returns>
		public override string ToString()
		{
			// The box kind is not part of the summary; only the border style name is shown, as in
			// BorderInfo.
			return borderStyle.ToString();
		}
	}

	/// <summary>
	/// FontInfo クラスのプロパティです。
	/// </summary>
    [TypeConverter(typeof(FontInfoConverter))]
    public class FontInfo
	{
		private System.Drawing.Font cellFont;
		private FontStyle fontStyle;
		private FontULine fontULine;
		/// <summary>
		/// Off by default, so a new FontInfo shows 設定しない until Apply is turned on.
		/// </summary>
		private bool apply = false;

		[Description("セルのフォントを設定します。\nフォント名とサイズのみが適用されます。")]
		[PropertyDisplayName("セルのフォント")]
		public System.Drawing.Font Font
		{
			get { return cellFont; }
			set
			{
				cellFont = value;

				// Bold and italic on the assigned font are copied into FontStyle. A font that is
				// neither leaves the earlier FontStyle unchanged, and a later FontStyle assignment
				// can make the two differ.
				if (cellFont.Bold &&cellFont.Italic)
					fontStyle = FontStyle.BoldItalic;
				else if (cellFont.Bold)
					fontStyle = FontStyle.Bold;
				else if (cellFont.Italic)
					fontStyle = FontStyle.Italic;
			}
		}

		[Description("フォントのスタイルを設定します。")]
		[PropertyDisplayName("フォントのスタイル")]
		public FontStyle FontStyle
		{
			get { return fontStyle; }
			set { fontStyle = value; }
		}

		[Description("フォントの下線のスタイルを設定します。")]
		[PropertyDisplayName("フォントの下線")]
		public FontULine FontULine
		{
			get { return fontULine; }
			set { fontULine = value; }
		}

		[Description("設定したフォントを適用するかどうかを設定します。")]
		[PropertyDisplayName("フォントの適用")]
		public bool Apply
		{
			get { return apply; }
			set { apply = value; }
		}

		/// <summary>
		/// FontInfo オブジェクトのテキスト表現を返します。
		/// </summary>
		/// <returns>FontInfo オブジェクトのテキスト表現。</returns>
		public override string ToString()
		{
			// With Apply off, the summary is 設定しない even when a font is set; otherwise it is the
			// font's name.
			if (apply == false || cellFont == null)
				return "設定しない";
			// When Apply is true and no font has been set, the summary also shows "設定しない".
			return cellFont.Name.ToString();
		}
	}

	/// <summary>
	/// PatternInfo クラスのプロパティです。
	/// </summary>
	[TypeConverter(typeof(PatternInfoConverter))]
	public class PatternInfo
	{
		private PatternStyle patternStyle;
		/// <summary>
		/// Both colors start as Color.Empty until set.
		/// </summary>
		private Color foreColor;
		private Color backColor;
		private xlColor fixedForeColor;
		private xlColor fixedBackColor;

		[Description("パターンの種別を設定します。")]
		[PropertyDisplayName("パターンの種別")]
		public PatternStyle PatternStyle
		{
			get { return patternStyle; }
			set { patternStyle = value; }
		}

		[Description("セルの前景色を設定します。\nxls 形式では使用しません。\n「セルの前景色(定数)」の設定値が優先されます。")]
		[PropertyDisplayName("セルの前景色")]
		public Color ForeColor
		{
			get { return foreColor; }
			set { foreColor = value; }
		}

		[Description("セルの背景色を設定します。\nxls 形式では使用しません。\n「セルの背景色(定数)」の設定値が優先されます。")]
		[PropertyDisplayName("セルの背景色")]
		public Color BackColor
		{
			get { return backColor; }
			set { backColor = value; }
		}

		[Description("セルの前景色(定数)を設定します。")]
		[PropertyDisplayName("セルの前景色(定数)")]
		public xlColor FixedForeColor
		{
			get { return fixedForeColor; }
			set { fixedForeColor = value; }
		}

		[Description("セルの背景色(定数)を設定します。")]
		[PropertyDisplayName("セルの背景色(定数)")]
		public xlColor FixedBackColor
		{
			get { return fixedBackColor; }
			set { fixedBackColor = value; }
		}

		/// <summary>
		/// PatternInfo オブジェクトのテキスト表現を返します。
		/// </summary>
		/// <returns>PatternInfo オブジェクトのテキスト表現。</returns>
		public override string ToString()
		{
			// Only the pattern style name is shown in the summary; the colors are not.
			return patternStyle.ToString();
		}
	}
}
