/*
 * Exposes one spreadsheet cell's value, type, formatting, borders and pictures as thin forwarding
 * wrappers around the Creator's core component. Cell builds one CellAttr, one Drawing and one
 * CellCanvas, all sharing the same Creator, so every wrapper reaches the same core object and the
 * same error slot. Most setters and methods write to CoreComponent first and then call SetError
 * with the core's ErrorNo, so the Creator's error status reflects the latest write, while most
 * getters read the core without that step. None of these classes keeps a cell address or value of
 * its own, so which cell a call affects is decided by state held on the core. CellCanvas instead
 * converts sizes from the Creator's ScaleMode to pixels and hands images to the Creator itself.
 */
using System;
using System.Drawing;
namespace JalvoRia.ExcelCreator
{
    public class Cell
    {
        /// <summary>
        /// Every member below goes through this Creator's CoreComponent and reports the core's
        /// error number back through its SetError.
        /// </summary>
        private Creator parentComponent;
        /// <summary>
        /// These three sub-objects are created once per Cell and returned by the properties below,
        /// so repeated reads of Attr, Drawing or Canvas give the same instances.
        /// </summary>
        private CellAttr cellAttr;
        private Drawing drawing;
        private CellCanvas cellCanvas;

        /// <summary>
        /// parent is stored as given, with no null check, and the same reference is handed to all
        /// three helpers.
        /// </summary>
        public Cell(Creator parent)
        {
            parentComponent = parent;
            cellAttr = new CellAttr(parentComponent);
            drawing = new Drawing(parentComponent);
            cellCanvas = new CellCanvas(parentComponent);
        }
        public CellAttr Attr
        {
            get { return cellAttr; }
        }
        public Drawing Drawing
        {
            get { return drawing; }
        }

        public CellCanvas Canvas
        {
            get { return cellCanvas; }
        }

        /// <summary>
        /// The getter reads the core directly and leaves the Creator's error state alone.
        /// </summary>
        public double ColWidth
        {
            get
            {
                return parentComponent.CoreComponent.ColWidth;
            }
            // ErrorNo is read from the core right after the write, so the outcome of this write
            // becomes the Creator's current error.
            set
            {
                parentComponent.CoreComponent.ColWidth = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public double RowHeight
        {
            get
            {
                return parentComponent.CoreComponent.RowHeight;
            }
            set
            {
                parentComponent.CoreComponent.RowHeight = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        /// <summary>
        /// The object is passed to and from the core unchanged in both directions; no type
        /// conversion happens in this wrapper.
        /// </summary>
        public Object Value
        {
            get
            {
                object ret = parentComponent.CoreComponent.Value;
                return ret;
            }
            set
            {
                parentComponent.CoreComponent.Value = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        /// <summary>
        /// Write-only: there is no getter, so callers cannot read the current setting back through
        /// this wrapper.
        /// </summary>
        public bool Break
        {
            set
            {
                parentComponent.CoreComponent.Break = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        /// <summary>
        /// Unlike most getters here, reading AttrNo also calls SetError, so a plain read can change
        /// the Creator's error state.
        /// </summary>
        public int AttrNo
        {
            get
            {
                int ret = parentComponent.CoreComponent.AttrNo;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
                return ret;
            }
            set
            {
                parentComponent.CoreComponent.AttrNo = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        /// <summary>
        /// Str, Long, Double and Int64 are typed views of the cell value: each getter reads the
        /// core directly, and each setter writes and then records the core's ErrorNo.
        /// </summary>
        public string Str
        {
            get
            {
                return parentComponent.CoreComponent.Str;
            }
            set
            {
                parentComponent.CoreComponent.Str = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        /// <summary>
        /// Long is a 32-bit int here; Int64 below carries the wider range.
        /// </summary>
        public int Long
        {
            get
            {
                return parentComponent.CoreComponent.Long;
            }
            set
            {
                parentComponent.CoreComponent.Long = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public double Double
        {
            get
            {
                return parentComponent.CoreComponent.Double;
            }
            set
            {
                parentComponent.CoreComponent.Double = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public Int64 Int64
        {
            get
            {
                return parentComponent.CoreComponent.Int64;
            }
            set
            {
                parentComponent.CoreComponent.Int64 = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        /// <summary>
        /// Sets a string and an attribute number in one core call followed by one SetError, instead
        /// of a Str write and an AttrNo write that would each update the error state.
        /// </summary>
        public void Str2(string val, int attr)
        {
            parentComponent.CoreComponent.Str2(val, attr);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        /// <summary>
        /// Same two-argument pattern as Str2, for an int value.
        /// </summary>
        public void Long2(int val, int attr)
        {
            parentComponent.CoreComponent.Long2(val, attr);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        /// <summary>
        /// Same two-argument pattern as Str2, for a double value.
        /// </summary>
        public void Double2(double val, int attr)
        {
            parentComponent.CoreComponent.Double2(val, attr);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        /// <summary>
        /// Same two-argument pattern as Str2, for a 64-bit value.
        /// </summary>
        public void Int642(Int64 val, int attr)
        {
            parentComponent.CoreComponent.Int642(val, attr);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        /// <summary>
        /// FormattedString, DataType and FormulaString are read-only results taken from the core;
        /// none of these getters calls SetError.
        /// </summary>
        public string FormattedString
        {
            get
            {
                return parentComponent.CoreComponent.FormattedString;
            }
        }
        public int DataType
        {
            get
            {
                return parentComponent.CoreComponent.DataType;
            }
        }
        /// <summary>
        /// The public name FormulaString reads the core's Formula property.
        /// </summary>
        public string FormulaString
        {
            get
            {
                return parentComponent.CoreComponent.Formula;
            }
        }


        /// <summary>
        /// The public name Func maps to the core's Func2, and both arguments are passed through
        /// unchanged.
        /// </summary>
        public void Func(string function, object answer)
        {
            parentComponent.CoreComponent.Func2(function, answer);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        /// <summary>
        /// Both Clear overloads forward to the matching core overload; this one passes no mode, so
        /// the core decides what is cleared.
        /// </summary>
        public void Clear()
        {
            parentComponent.CoreComponent.Clear();
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        public void Clear(CellClearMode cellClearMode)
        {
            parentComponent.CoreComponent.Clear(cellClearMode);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        /// <summary>
        /// Passes an empty string to the same core Copy that Copy(string) uses.
        /// </summary>
        public void Copy()
        {
            parentComponent.CoreComponent.Copy("");
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        public void Copy(string cell)
        {
            parentComponent.CoreComponent.Copy(cell);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        /// <summary>
        /// Takes no arguments, so it relies on state left in the core rather than on anything kept
        /// by this wrapper.
        /// </summary>
        public void Paste()
        {
            parentComponent.CoreComponent.Paste();
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        /// <summary>
        /// Does the work of a Value write plus an AttrNo write in a single core call with a single
        /// SetError.
        /// </summary>
        public void Value2(object value, int attrNo)
        {
            parentComponent.CoreComponent.Value2(value, attrNo);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
    }

    /// <summary>
    /// Formatting and border settings for the cell; it uses the same core as Cell and records
    /// ErrorNo after every write.
    /// </summary>
    public class CellAttr
    {
        private Creator parentComponent;
        public CellAttr(Creator parent)
        {
            parentComponent = parent;
        }

        /// <summary>
        /// The number format string can be read back; the getter does not call SetError.
        /// </summary>
        public string Format
        {
            get
            {
                return parentComponent.CoreComponent.Format;
            }
            set
            {
                parentComponent.CoreComponent.Format = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }


        /// <summary>
        /// Font name, size, color, style and underline are write-only here; there is no way to read
        /// them back through CellAttr.
        /// </summary>
        public string FontName
        {
            set
            {
                parentComponent.CoreComponent.FontName = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public double FontPoint
        {
            set
            {
                parentComponent.CoreComponent.FontPoint = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }



        /// <summary>
        /// Each color comes in two forms: a System.Drawing.Color property and an xlColor property
        /// whose name ends in 2. They go to separate core properties and are not converted here.
        /// </summary>
        public System.Drawing.Color FontColor
        {
            set
            {
                parentComponent.CoreComponent.FontColor = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public xlColor FontColor2
        {
            set
            {
                parentComponent.CoreComponent.FontColor2 = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public FontStyle FontStyle
        {
            set
            {
                parentComponent.CoreComponent.FontStyle = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public FontULine FontULine
        {
            set
            {
                parentComponent.CoreComponent.FontULine = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public JalvoRia.ExcelCreator.Pattern Pattern
        {
            set
            {
                parentComponent.CoreComponent.Pattern = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        /// <summary>
        /// BackColor and BackColor2 are the only CellAttr getters that also call SetError, so
        /// reading them updates the Creator's error state.
        /// </summary>
        public System.Drawing.Color BackColor
        {
            get
            {
                System.Drawing.Color ret = parentComponent.CoreComponent.BackColor;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
                return ret;
            }
            set
            {
                parentComponent.CoreComponent.BackColor = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public xlColor BackColor2
        {
            get
            {
                xlColor ret = parentComponent.CoreComponent.BackColor2;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
                return ret;
            }
            set
            {
                parentComponent.CoreComponent.BackColor2 = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        /// <summary>
        /// Like the font settings, the fore colors are write-only.
        /// </summary>
        public System.Drawing.Color ForeColor
        {
            set
            {
                parentComponent.CoreComponent.ForeColor = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        public xlColor ForeColor2
        {
            set
            {
                parentComponent.CoreComponent.ForeColor2 = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }


        /// <summary>
        /// Alignment, orientation, wrapping, shrinking and merging are write-only and forwarded
        /// unchanged.
        /// </summary>
        public HorizontalAlignment HorizontalAlignment
        {
            set
            {
                parentComponent.CoreComponent.HorizontalAlignment = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public VerticalAlignment VerticalAlignment
        {
            set
            {
                parentComponent.CoreComponent.VerticalAlignment = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public Orientation Orientation
        {
            set
            {
                parentComponent.CoreComponent.Orientation = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public bool WrapText
        {
            set
            {
                parentComponent.CoreComponent.WrapText = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public bool ShrinkToFit
        {
            set
            {
                parentComponent.CoreComponent.ShrinkToFit = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        public bool MergeCells
        {
            set
            {
                parentComponent.CoreComponent.MergeCells = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }
        /// <summary>
        /// Locked can be read; its getter does not call SetError, but its setter does.
        /// </summary>
        public bool Locked
        {
            get
            {
                return parentComponent.CoreComponent.Locked;
            }
            set
            {
                parentComponent.CoreComponent.Locked = value;
                parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
            }
        }

        /// <summary>
        /// Each border method has an xlColor overload and a System.Drawing.Color overload that call
        /// matching core overloads; the color is not converted here.
        /// </summary>
        public void LineTop(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.LineTop(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineTop(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.LineTop(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineBottom(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.LineBottom(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineBottom(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.LineBottom(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineLeft(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.LineLeft(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineLeft(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.LineLeft(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineRight(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.LineRight(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineRight(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.LineRight(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        /// <summary>
        /// LineLeftUp and LineRightUp follow the same pattern as the side borders: one core call,
        /// then SetError.
        /// </summary>
        public void LineLeftUp(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.LineLeftUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineLeftUp(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.LineLeftUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineRightUp(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.LineRightUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }

        public void LineRightUp(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.LineRightUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        /// <summary>
        /// Box takes a BoxType in addition to style and color; both overloads pass all three
        /// arguments to the core unchanged.
        /// </summary>
        public void Box(BoxType boxType, BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.CoreComponent.Box(boxType, borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
        public void Box(BoxType boxType, BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.CoreComponent.Box(boxType, borderStyle, borderColor);
            parentComponent.SetError(parentComponent.CoreComponent.ErrorNo);
        }
    }

    /// <summary>
    /// Places images through the Creator's AddCanvasImage rather than through the core, converting
    /// positions and sizes from the Creator's ScaleMode to whole pixels.
    /// </summary>
    public class CellCanvas
    {
        private Creator parentComponent;

        public CellCanvas(Creator parent)
        {
            parentComponent = parent;
        }
        /// <summary>
        /// The shorter overloads fill in -1 for missing offsets and sizes. The full overload turns
        /// every value at or below zero into 0, so -1 never reaches ConvertScaleToPixel from here.
        /// </summary>
        public void AddImage(string fileName)
        {
            AddImage(fileName, -1, -1, -1, -1);
        }
        public void AddImage(string fileName, double offsetX, double offsetY)
        {
            AddImage(fileName, offsetX, offsetY, -1, -1);
        }
        /// <summary>
        /// Offsets at or below 0 become 0. A width or height at or below 0 means the image's own
        /// pixel size is used unconverted: width 0 with a 200 px wide image passes 200, while width
        /// 1 in Inch mode passes 96.
        /// </summary>
        public void AddImage(string fileName, double offsetX, double offsetY, double width, double height)
        {
            if (offsetX <= 0)
            {
                offsetX = 0;
            }
            if (offsetY <= 0)
            {
                offsetY = 0;
            }
            if (width <= 0)
            {
                width = 0;
            }
            if (height <= 0)
            {
                height = 0;
            }
            // The image is loaded from disk on every call; Image.FromFile throws if the path is
            // missing or is not a readable image.
            System.Drawing.Image image = System.Drawing.Image.FromFile(fileName);
            parentComponent.AddCanvasImage(image, ConvertScaleToPixel(offsetX), ConvertScaleToPixel(offsetY), width != 0 ? ConvertScaleToPixel(width) : image.Width, height != 0 ? ConvertScaleToPixel(height) : image.Height);
        }

        public void AddImage(System.Drawing.Image image)
        {
            AddImage(image, -1, -1, -1, -1);
        }
        public void AddImage(System.Drawing.Image image, double offsetX, double offsetY)
        {
            AddImage(image, offsetX, offsetY, -1, -1);
        }
        /// <summary>
        /// Follows the same rules as the file overload, but uses the caller's Image as given.
        /// </summary>
        public void AddImage(System.Drawing.Image image, double offsetX, double offsetY, double width, double height)
        {
            if (offsetX <= 0)
            {
                offsetX = 0;
            }
            if (offsetY <= 0)
            {
                offsetY = 0;
            }
            if (width <= 0)
            {
                width = 0;
            }
            if (height <= 0)
            {
                height = 0;
            }
            parentComponent.AddCanvasImage(image, ConvertScaleToPixel(offsetX), ConvertScaleToPixel(offsetY), width != 0 ? ConvertScaleToPixel(width) : image.Width, height != 0 ? ConvertScaleToPixel(height) : image.Height);
        }

        /// <summary>
        /// Converts a length in the current ScaleMode to pixels at 96 per inch, truncating toward
        /// zero, and returns -1 unchanged. Each of these gives 48 px: 720 twips, 36 points, 0.5
        /// inch, 12.7 mm or 1.27 cm.
        /// </summary>
        private int ConvertScaleToPixel(double dbl)
        {
            if (dbl == -1)
            {
                return -1;
            }
            switch (parentComponent.ScaleMode)
            {
                // Twips
                case ScaleMode.Twips:
                    return (int)(dbl * 96 / 1440.0);
                // Point
                case ScaleMode.Point:
                    return (int)(dbl * 96 / 72.0);
                // Inch
                case ScaleMode.Inch:
                    // The multiply and divide by 100 cancel out, so this is dbl * 96; for example,
                    // 2.5 inches gives 240.
                    return (int)(dbl * 100 * 96 / 100);
                // mm
                case ScaleMode.Mm:
                    // Truncation drops the fraction: 10 mm is 37.79 px and returns 37.
                    return (int)(dbl * 100 * 96 / 25.4 / 100);
                // cm
                case ScaleMode.Cm:
                    return (int)(dbl * 100 * 96 / 2.54 / 100);
                // Pixel
                case ScaleMode.Pixel:
                    return (int)(dbl);
                // Any ScaleMode not listed is treated as pixels and truncated like the Pixel case.
                default:
                    return (int)(dbl);
            }
        }
    }
}
