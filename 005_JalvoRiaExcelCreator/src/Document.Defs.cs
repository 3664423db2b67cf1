/*
 * Declares plain data holders with public fields and no methods or constructors, so callers fill
 * every value themselves and each field starts at its type's default. They cover paper sizes, a
 * shape's line, fill and text settings, shape objects, print pages and cell records.
 */
using JalvoRia.ExcelCreator;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.Drawing.Text;

namespace JalvoRia.ExcelCreator
{
	public class PaperInfo
	{
		public int Kind;
		public string PaperName;
		public int Width;
		public int Height;
	}


    /// <summary>
    /// Each arrow setting is a separate byte field, so the two arrow pairs are set independently of
    /// the width and colors.
    /// </summary>
    public class ShapeLine
    {
        public Int32 width;
        public UInt32 style;
        public Color foreColor;
        public Color backColor;
        public byte arrowStyleS;
        public byte arrowSizeS;
        public byte arrowStyleE;
        public byte arrowSizeE;
    }

    public class ShapeFill
    {
        public UInt32 style;
        public Color foreColor;
        public Color backColor;
    }

    public class ShapeText
    {
        public byte alcH;
        public byte alcV;
        public byte alcO97;
        public byte space;
        public Int64 pos;
        public Rectangle margin;
    }

    public class ShapeObject
    {
        public Int32 pos;      // .bin
        public Int32 handle;   // .xlsx
        /// <summary>
        /// Raw image bytes held as a plain array reference, null until assigned.
        /// </summary>
        public byte[] oleImage;
    }

    public class PageData
    {
        public Int32 sheetNo;          // シート No
        public Int32 pageNo;           // 印刷ページ No
    }

    public class CellData
    {
        public Int32 type;
        public Rectangle start;       // start cell
        public Rectangle end;         // end cell
        public Int64 pos;             // file pos
        public string fmt;
        /// <summary>
        /// The formula string and its validity flag are separate fields, so a formula can be stored
        /// while marked invalid.
        /// </summary>
        public bool isNamedCell;
        public string formula;
        public bool isValidFormula;
        public Int16 sign;
    }
}
