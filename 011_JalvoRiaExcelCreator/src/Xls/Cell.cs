/*
 * Wraps the creator's current cell or range: each property and method forwards to the parent
 * XlsCreator's XlsCore. Every setter and action except Activate then passes XlsCore.ErrorNo to
 * SetError, so the creator's error reflects the latest call. Cell keeps no position of its own,
 * and the Attr, Drawing and Canvas helpers are created once in the constructor and share the same
 * parent.
 */
namespace JalvoRia.ExcelCreator.Xls
{
	using System;
	using JalvoRia.ExcelCreator;
	using JalvoRia.Xls;

	public class Cell
	{
		public Cell(XlsCreator parent)
		{
			this.parentComponent = parent;
			this.cellAttr = new CellAttr(this.parentComponent);
			this.drawing = new Drawing(this.parentComponent);
			this.cellCanvas = new CellCanvas(this.parentComponent);
		}

		public CellAttr Attr
		{
			get
			{
				return this.cellAttr;
			}
		}

		public Drawing Drawing
		{
			get
			{
				return this.drawing;
			}
		}

		public CellCanvas Canvas
		{
			get
			{
				return this.cellCanvas;
			}
		}

		/// <summary>
		/// Getters in this class read straight from the core without updating the creator's error
		/// state.
		/// </summary>
		public double ColWidth
		{
			get
			{
				return this.parentComponent.XlsCore.ColWidth;
			}
			set
			{
				this.parentComponent.XlsCore.ColWidth = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public double RowHeight
		{
			get
			{
				return this.parentComponent.XlsCore.RowHeight;
			}
			set
			{
				this.parentComponent.XlsCore.RowHeight = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public object Value
		{
			get
			{
				object result = this.parentComponent.XlsCore.Value;
				return result;
			}
			set
			{
				this.parentComponent.XlsCore.Value = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public bool Break
		{
			set
			{
				this.parentComponent.XlsCore.Break = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public int AttrNo
		{
			get
			{
				return this.parentComponent.XlsCore.AttrNo;
			}
		}

		public string Str
		{
			get
			{
				return this.parentComponent.XlsCore.Str;
			}
			set
			{
				this.parentComponent.XlsCore.Str = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public int Long
		{
			get
			{
				return this.parentComponent.XlsCore.Long;
			}
			set
			{
				this.parentComponent.XlsCore.Long = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		public double Double
		{
			get
			{
				return this.parentComponent.XlsCore.Double;
			}
			set
			{
				this.parentComponent.XlsCore.Double = value;
				this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
			}
		}

		/// <summary>
		/// Str2, Long2 and Double2 write a value and an attribute number together in one core call.
		/// </summary>
		public void Str2(string val, int attr)
		{
			this.parentComponent.XlsCore.Str2(val, attr);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Long2(int val, int attr)
		{
			this.parentComponent.XlsCore.Long2(val, attr);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Double2(double val, int attr)
		{
			this.parentComponent.XlsCore.Double2(val, attr);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		/// <summary>
		/// Formats the current value with the number format of the cell at the core's current
		/// position. Values are classed as string (1), double (2), date (4) or anything else (3).
		/// Dates go through the numeric path as OLE Automation serial numbers, and an Int32 5 falls
		/// in class 3 and is formatted as the number 5.0. A null value gives an empty string, and
		/// U+0004 characters in numeric and date results are replaced by spaces.
		/// </summary>
		public string FormattedString
		{
			get
			{
				string result = "";
				int color = -1;
				bool isRed = false;
				int col = 0;
				int row = 0;
				this.parentComponent.XlsCore.GetCurrentPos(ref col, ref row);
				int attrDetails = this.parentComponent.XlsCore.Pos(col, row).GetAttrDetails(AttrType.ATTR_FORMAT);
				string format = this.parentComponent.XlsCore.GetFormat(attrDetails);
				object value = this.parentComponent.XlsCore.Value;
				if (value == null)
				{
					return "";
				}
				TypeCode typeCode = Type.GetTypeCode(value.GetType());
				int kind = 3;
				switch (typeCode)
				{
					case TypeCode.Double:
						kind = 2;
						break;
					case TypeCode.DateTime:
						kind = 4;
						break;
					case TypeCode.String:
						kind = 1;
						break;
				}
				// When zeros are hidden, a numeric or date value equal to 0 shows as empty, while
				// strings are always shown. A date is compared by its OA serial number.
				if (!this.parentComponent.XlsCore.IsDspZeros && kind != 1 && (kind == 4 ? Convert.ToDateTime(value).ToOADate() : Convert.ToDouble(value)) == 0.0)
				{
					return "";
				}
				switch (kind)
				{
					case 1:
						result = this.parentComponent.XlsCore.FormatCellData(kind, value.ToString(), 0.0, format, attrDetails, true, ref color, ref isRed);
						break;
					case 2:
					case 3:
						result = this.parentComponent.XlsCore.FormatCellData(kind, "", Convert.ToDouble(value), format, attrDetails, true, ref color, ref isRed);
						result = result.Replace('\u0004', ' ');
						break;
					case 4:
						result = this.parentComponent.XlsCore.FormatCellData(3, "", Convert.ToDateTime(value).ToOADate(), format, attrDetails, true, ref color, ref isRed);
						result = result.Replace('\u0004', ' ');
						break;
				}
				return result;
			}
		}

		public string FormulaString
		{
			get
			{
				return this.parentComponent.XlsCore.Formula;
			}
		}

		public void Func(string function, object answer)
		{
			this.parentComponent.XlsCore.Func2(function, answer);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Clear()
		{
			this.parentComponent.XlsCore.Clear();
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Clear(CellClearMode cellClearMode)
		{
			this.parentComponent.XlsCore.Clear(cellClearMode);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Copy()
		{
			this.parentComponent.XlsCore.Copy("");
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Copy(string cell)
		{
			this.parentComponent.XlsCore.Copy(cell);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Paste()
		{
			this.parentComponent.XlsCore.Paste();
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		public void Value2(object value, int attrNo)
		{
			this.parentComponent.XlsCore.Value2(value, attrNo);
			this.parentComponent.SetError(this.parentComponent.XlsCore.ErrorNo);
		}

		/// <summary>
		/// Unlike the other actions, this does not refresh the creator's error state, so a failure
		/// here is not reported through SetError.
		/// </summary>
		public void Activate()
		{
			this.parentComponent.XlsCore.Activate();
		}

		private XlsCreator parentComponent;

		private CellAttr cellAttr;

		private Drawing drawing;

		private CellCanvas cellCanvas;
	}
}
