/*
 * Plain data holders with public fields and no behaviour of their own; each empty constructor
 * leaves every field at its type default, so callers must assign the values they need.
 */
using System;
using System.Drawing;
namespace JalvoRia.ExcelCreator.Xls {
    public class PaperInfo {
        public int Kind;
        public String PaperName;
        public int Width;
        public int Height;
        /// <summary>
        /// Kind, Width and Height start at zero and PaperName at null until assigned.
        /// </summary>
        public PaperInfo() {
        }
    }
    public class ShapeLine {
        public int width;
        public uint style;
        public Color foreColor;
        public Color backColor;
        public byte arrowStyleS;
        public byte arrowSizeS;
        public byte arrowStyleE;
        public byte arrowSizeE;
        /// <summary>
        /// Both colours start as the default Color value and every arrow byte as zero.
        /// </summary>
        public ShapeLine() {
        }
    }
    public class ShapeFill {
        public uint style;
        public Color foreColor;
        public Color backColor;
        public ShapeFill() {
        }
    }
    public class ShapeText {
        public byte alcH;
        public byte alcV;
        public byte alcO97;
        public byte space;
        public long pos;
        public Rectangle margin;
        public ShapeText() {
        }
    }
    public class ShapeObject {
        public int pos;
        public int handle;
        /// <summary>
        /// Stays null until a byte array is assigned.
        /// </summary>
        public byte[] oleImage;
        public ShapeObject() {
        }
    }
    public class PageData {
        public int sheetNo;
        public int pageNo;
        public PageData() {
        }
    }
    public class CellData {
        public int type;
        public Rectangle start;
        public Rectangle end;
        public long pos;
        public String fmt;
        public bool isNamedCell;
        public String formula;
        public bool isValidFormula;
        public short sign;

        /// <summary>
        /// fmt and formula start null and both flags false, so a new cell counts as neither named
        /// nor holding a valid formula until set.
        /// </summary>
        public CellData() {

        }
    }
}
