/*
 * Holds a worksheet cell or a rectangular range as zero-based start and end rows and columns, and
 * converts it to and from A1-style text such as "B3" or "A1:C4" for a property grid. ToString
 * builds the letters-and-number form. The converter's ConvertFrom parses text back through
 * GetPosition, which reads up to three letters and then the row number. Each index setter
 * recomputes RangeCell, so the flag follows whether the start and end differ after any index
 * change.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
	/// <summary>
	/// セルの位置を扱うクラスです。
	/// </summary>
	[System.ComponentModel.TypeConverter(typeof(JalvoRia.ExcelCreator.Design.CellPositionConverter))]
	public class CellPosition
	{
		/// <summary>
		/// セルの位置文字列を返します。
		/// </summary>
		/// <returns>セルの位置文字列。</returns>
		public override string ToString()
		{
			// The offset column number is split into three base-26 digits. Index 0 gives v 16874
			// and v1 0, so "A". Index 26 gives v 16900 with v100 0 and v1 0, so "AA". Index 702
			// gives v 17576, all digits 0, so "AAA".
			int v = 16873 + startColumnIndex + 1;

			int v1000 = v % (26 * 676) / 676;
			int v100 = v % (676) / 26;
			int v1 = v % 26;

			string ret = "";

			// The leading letter is written only above column 702 and the middle one only above
			// column 26, so columns 1 to 26 get a single letter.
			if (startColumnIndex + 1 > 702)
				ret = new string(new char[] { (char)((int)'A' + v1000)});
			if (startColumnIndex + 1 > 26)
				ret += new string(new char[] { (char)((int)'A' + v100) });
			ret += new string(new char[] { (char)((int)'A' + v1) });

			ret += (startRowIndex + 1).ToString();

			// The colon and end address are added only when the row or the column differs, so a
			// single cell prints as, for example, "B3".
			if (startColumnIndex != endColumnIndex || startRowIndex != endRowIndex)
			{
				v = 16873 + endColumnIndex + 1;

				v1000 = v % (26 * 676) / 676;
				v100 = v % (676) / 26;
				v1 = v % 26;

				string endAddress = "";

				if (endColumnIndex + 1 > 702)
					endAddress = new string(new char[] { (char)((int)'A' + v1000) });
				if (endColumnIndex + 1 > 26)
					endAddress += new string(new char[] { (char)((int)'A' + v100) });
				endAddress += new string(new char[] { (char)((int)'A' + v1) });

				endAddress += (endRowIndex + 1).ToString();

				ret += ":" + endAddress;
			}

			return ret;
		}

		private int startRowIndex;
		private int startColumnIndex;
		private int endRowIndex;
		private int endColumnIndex;
		/// <summary>
		/// Cached result of IsRangeCell, refreshed by every index setter.
		/// </summary>
		private bool rangeCell = false;

		///	<summary>
		///	開始行番号
		///	</summary>
		[PropertyDisplayName("開始行番号")]
		public int StartRowIndex
		{
			get { return startRowIndex; }
			set { 
				startRowIndex = value;
				rangeCell = IsRangeCell;
			}
		}

		///	<summary>
		///	開始列番号
		///	</summary>
		[PropertyDisplayName("開始列番号")]
		public int StartColumnIndex
		{
			get { return startColumnIndex; }
			set { 
				startColumnIndex = value;
				rangeCell = IsRangeCell;
			}
		}

		///	<summary>
		///	終了行番号
		///	</summary>
		[PropertyDisplayName("終了行番号")]
		public int EndRowIndex
		{
			get { return endRowIndex; }
			set { 
				endRowIndex = value;
				rangeCell = IsRangeCell;
			}
		}

		///	<summary>
		///	終了列番号
		///	</summary>
		[PropertyDisplayName("終了列番号")]
		public int EndColumnIndex
		{
			get { return endColumnIndex; }
			set { 
				endColumnIndex = value;
				rangeCell = IsRangeCell;
			}
		}

		///<summary>
		///セルが複数セルであるかを返すか、設定します。
		///</summary>
		[System.ComponentModel.Browsable(false)]
		public bool RangeCell
		{
			get { return rangeCell; }
			set
			{
				// This stores the given value; the next index setter replaces it with the computed
				// one.
				rangeCell = value;
			}
		}

		private bool IsRangeCell
		{
			get
			{
				if (startColumnIndex != endColumnIndex)
					return true;
				if (startRowIndex != endRowIndex)
					return true;

				return false;
			}
		}
    }

    /// <summary>
    /// CellPosition クラスのタイプコンバーターです。
    /// </summary>
    public class CellPositionConverter : System.ComponentModel.ExpandableObjectConverter
    {
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
        {
            if (destinationType == typeof(CellPosition))
            {
                return true;
            }
            return base.CanConvertTo(context, destinationType);
        }

        public override System.Object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, System.Object value, Type destinationType)
        {
            // Returns the A1 text when a CellPosition is asked for as a string; every other
            // request goes to the base converter.
            if (destinationType == typeof(System.String) && value is CellPosition)
            {
                CellPosition p = (CellPosition)value;
                return p.ToString();
            }
            return base.ConvertTo(context, culture, value, destinationType);
        }

        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            if (sourceType == typeof(string))
            {
                return true;
            }
            return base.CanConvertFrom(context, sourceType);        
        }

        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                // Text is uppercased and trimmed, then split at the first colon, so "b3:c4"
                // becomes "B3" and "C4".
                string svalue = ((string)value).ToUpper().Trim();
                string sBegin = svalue;
                string sEnd = "";
                int pos = svalue.IndexOf(":");
                if (pos >= 0)
                {
                    sBegin = svalue.Substring(0, pos);
                    sEnd = svalue.Substring(pos + 1, svalue.Length - pos - 1);
                }

                Point p = GetPosition(sBegin);
                // If the start does not parse, the call falls through to the base conversion. If
                // the optional end does not parse, the result stays a single cell.
                if (p.X >= 0 && p.Y >= 0)
                {
                    CellPosition c = new CellPosition();
                    // Both ends are first set to the start cell, so text without an end gives a
                    // single cell with RangeCell false.
                    c.StartRowIndex = c.EndRowIndex = p.Y;
                    c.StartColumnIndex = c.EndColumnIndex = p.X;

                    if (sEnd.Length != 0)
                    {
                        p = GetPosition(sEnd);
                        if (p.X >= 0 && p.Y >= 0)
                        {
                            c.EndRowIndex = p.Y;
                            c.EndColumnIndex = p.X;
                        }
                    }

                    return c;
                }
            }
            return base.ConvertFrom(context, culture, value);
        }

        private Point GetPosition(string text)
        {
            // (-1,-1) means failure. It is returned when there is no leading letter or when the
            // rest is not an integer.
            Point ret = new Point(-1, -1);
            // Up to three letters are shifted in from the right over the preset 24 and 25, and the
            // modulo leaves the one-based column: "A" gives 24*676+25*26+0+703 = 17577, mod 17576
            // = 1; "AA" gives 25*676+703 = 17603, mod 17576 = 27.
            int[] di = new int[3] { 0, 24, 25 };
            int ix = 0;
            while(ix < 3 && ix < text.Length && (text[ix] >= 'A' && text[ix] <= 'Z'))
            {
                di[0] = di[1];
                di[1] = di[2];
                di[2] = text[ix] - 'A';
                ix++;
            }
            if (ix > 0)
            {
                int x = (di[0] * 676 + di[1] * 26 + di[2] + 702+1) % (676 * 26);
                int y;
                // Everything after the letters must be the row, so "ABCD1" reads "ABC" and then
                // fails on "D1".
                if (int.TryParse(text.Substring(ix), out y))
                {
                    // The result is zero-based, so "B3" gives X 1 and Y 2. Row 0 gives Y -1, which
                    // ConvertFrom rejects.
                    ret.X = x - 1;
                    ret.Y = y - 1;
                }
            }
            return ret;
        }

        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            // Descriptors are read without the type's custom type descriptor, and each is wrapped
            // in PropertyDisplayPropertyDescriptor for the grid.
            PropertyDescriptorCollection ret = TypeDescriptor.GetProperties(value, attributes, true);

            PropertyDescriptorCollection col = new PropertyDescriptorCollection(new PropertyDescriptor[0]);

            foreach (PropertyDescriptor descriptor in ret)
            {
                col.Add(new PropertyDisplayPropertyDescriptor(descriptor));
            }

            return col;
        }

    }

}
