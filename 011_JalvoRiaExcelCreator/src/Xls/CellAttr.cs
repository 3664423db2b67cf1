/*
 * Sets formatting on the creator's current cell or range by forwarding each property to XlsCore
 * and then passing XlsCore.ErrorNo to SetError. Most properties are write-only; BackColor and
 * Locked can also be read. The border methods fold a style and a color into one value before
 * handing it to the core.
 */
namespace JalvoRia.ExcelCreator.Xls
{
	using JalvoRia.ExcelCreator;

	public class CellAttr
	{
		public CellAttr(XlsCreator parent)
		{
			this.parentComponent = parent;
		}

		/// <summary>
		/// CellManager.SetCellAttr writes this only for a non-empty format string.
		/// </summary>
		public string Format
		{
			set
			{
				this.parentComponent.XlsCore.Format = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public string FontName
		{
			set
			{
				this.parentComponent.XlsCore.FontName = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public double FontPoint
		{
			set
			{
				this.parentComponent.XlsCore.FontPoint = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public xlColor FontColor
		{
			set
			{
				this.parentComponent.XlsCore.FontColor = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public FontStyle FontStyle
		{
			set
			{
				this.parentComponent.XlsCore.FontStyle = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public FontULine FontULine
		{
			set
			{
				this.parentComponent.XlsCore.FontULine = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public Pattern Pattern
		{
			set
			{
				this.parentComponent.XlsCore.Pattern = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// BackColor and Locked are the only readable attributes, and their getters leave the error
		/// state untouched.
		/// </summary>
		public xlColor BackColor
		{
			get
			{
				return this.parentComponent.XlsCore.BackColor;
			}
			set
			{
				this.parentComponent.XlsCore.BackColor = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public xlColor ForeColor
		{
			set
			{
				this.parentComponent.XlsCore.ForeColor = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public HorizontalAlignment HorizontalAlignment
		{
			set
			{
				this.parentComponent.XlsCore.HorizontalAlignment = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public VerticalAlignment VerticalAlignment
		{
			set
			{
				this.parentComponent.XlsCore.VerticalAlignment = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public Orientation Orientation
		{
			set
			{
				this.parentComponent.XlsCore.Orientation = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public bool WrapText
		{
			set
			{
				this.parentComponent.XlsCore.WrapText = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public bool ShrinkToFit
		{
			set
			{
				this.parentComponent.XlsCore.ShrinkToFit = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// CellManager only ever sets this to true, never false.
		/// </summary>
		public bool MergeCells
		{
			set
			{
				this.parentComponent.XlsCore.MergeCells = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public bool Locked
		{
			get
			{
				return this.parentComponent.XlsCore.Locked;
			}
			set
			{
				this.parentComponent.XlsCore.Locked = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// The core receives a border as one BorderStyle whose integer is (int)borderStyle +
		/// (int)borderColor, and the color is never sent separately. Every line method and Box
		/// builds the same sum, so a change to either enum's values changes what the core gets.
		/// </summary>
		public void LineTop(BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.LineTop = (BorderStyle)((int)borderStyle + (int)borderColor);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void LineBottom(BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.LineBottom = (BorderStyle)((int)borderStyle + (int)borderColor);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void LineLeft(BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.LineLeft = (BorderStyle)((int)borderStyle + (int)borderColor);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void LineRight(BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.LineRight = (BorderStyle)((int)borderStyle + (int)borderColor);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void LineLeftUp(BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.LineLeftUp = (BorderStyle)((int)borderStyle + (int)borderColor);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		/// <summary>Right-up diagonal with the default thin black line (049 F_Sido: unused boxes).</summary>
		public void LineRightUp()
		{
			this.LineRightUp(BorderStyle.Thin, xlColor.Black);
		}

		public void LineRightUp(BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.LineRightUp = (BorderStyle)((int)borderStyle + (int)borderColor);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		/// <summary>
		/// The combined style-and-color value is sent first and the box type second, the reverse of
		/// this method's parameter order.
		/// </summary>
		public void Box(BoxType boxType, BorderStyle borderStyle, xlColor borderColor)
		{
			this.parentComponent.XlsCore.Box((BorderStyle)((int)borderStyle + (int)borderColor), boxType);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		private XlsCreator parentComponent;
	}
}
