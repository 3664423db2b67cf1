/*
 * Drawing collects drawing attributes into a private DrawValue through its setters, then adds
 * pictures, lines, shapes and text boxes at the parent's current position through the parent's
 * XlsxCore. The constructor calls Init to set defaults. After that, attribute settings persist
 * across Add calls until Init runs again, so each object reuses whatever was last set. Every Add
 * overload funnels into a full form: it turns negative offsets and sizes into -1, converts each
 * value to pixels by the parent's ScaleMode, passes drawValue along, then reports the core's
 * ErrorNo. Image overloads that take a System.Drawing.Image write it to a temporary file first.
 */
using System.IO;
using System.ComponentModel;
using DrawingImage = System.Drawing.Image;
using DrawingColor = System.Drawing.Color;

namespace JalvoRia.ExcelCreator.Xlsx
{
    public class Drawing
    {
        private XlsxCreator parentComponent;
        /// <summary>
        /// Holds every pending drawing attribute in the units the core receives: ARGB ints, line
        /// weight times 12700, and font size times 100.
        /// </summary>
        private DrawValue drawValue = new DrawValue();
        public Drawing(XlsxCreator parent)
        {
            parentComponent = parent;
            // Init must run before any Add call so that font size and the fill flags start from
            // known values.
            Init();
        }

        public DrawingColor LineColor
        {
            set
            {
                // The colour is stored as a packed ARGB int. No validation happens and no error is
                // reported.
                drawValue.lineColor = value.ToArgb();
            }
        }

        public double LineWeight
        {
            set
            {
                // Out-of-range weights set INVALID_VALUE and leave the previous weight unchanged.
                if (value < 0 || value > 1584)
                {
                    parentComponent.SetError(ErrorNo.INVALID_VALUE);
                    return;
                }
                // The weight is truncated to an int. For example, 0.75 becomes 9525 and 1.5
                // becomes 19050.
                drawValue.lineWeight = (int)(value * 12700);
            }
        }

        public LineStyle LineStyle
        {
            set
            {
                // A style of 0 only sets the no-line flag and leaves lineStyle untouched. Any
                // other value stores the style and turns the line back on.
                if ((int)value == 0)
                {
                    drawValue.islnNoFill = true;
                    return;
                }
                drawValue.lineStyle = (int)value;
                drawValue.islnNoFill = false;
            }
        }

        public ArrowType ArrowTypeS
        {
            set
            {
                drawValue.arrowTypeS = (int)value;
            }
        }

        public ArrowType ArrowTypeE
        {
            set
            {
                drawValue.arrowTypeE = (int)value;
            }
        }

        public DrawingColor FillColor
        {
            set
            {
                // Color equality in System.Drawing also compares the known-colour name, so only
                // Color.Transparent itself takes this branch, and a custom colour with alpha 0
                // does not. In this branch fillColor keeps its old value.
                if (value == DrawingColor.Transparent)
                {
                    drawValue.isNoFill = true;
                    return;
                }
                drawValue.fillColor = value.ToArgb();
                drawValue.isNoFill = false;
            }
        }

        /// <summary>
        /// This sets the same no-fill flag as FillColor, so the later of the two assignments wins.
        /// </summary>
        public bool ShapeNoFill
        {
            set
            {
                drawValue.isNoFill = value;
            }
        }

        public string FontName
        {
            set
            {
                drawValue.fontName = value;
            }
        }

        public double FontPoint
        {
            set
            {
                // The accepted range is 1 to 4000. A value outside it reports INVALID_VALUE and
                // keeps the previous size.
                if (value < 1 || value > 4000)
                {
                    parentComponent.SetError(ErrorNo.INVALID_VALUE);
                    return;
                }
                // For example, 11 pt becomes 1100, which is the default Init stores, and 10.5
                // becomes 1050.
                drawValue.fontPoint = (int)(value * 100);
            }
        }

        public DrawingColor FontColor
        {
            set
            {
                drawValue.fontColor = value.ToArgb();
            }
        }

        public TextBoxFontStyle FontStyle
        {
            set
            {
                drawValue.fontStyle = (int)value;
            }
        }

        public FontULine FontULine
        {
            set
            {
                drawValue.fontULine = (int)value;
            }
        }

        public TextAnchor TextAnchor
        {
            set
            {
                // MiddleLeft is never stored; it is replaced by TopLeft before the int is saved.
                if (value == TextAnchor.MiddleLeft) { value = TextAnchor.TopLeft; };
                drawValue.textAnchor = (int)value;
            }
        }

        public TextVertical TextVertical
        {
            set
            {
                drawValue.textVertical = (int)value;
            }
        }

        public TextAlign TextAlign
        {
            set
            {
                drawValue.textAlign = (int)value;
            }
        }

        /// <summary>
        /// 描画時の属性を初期化する
        /// </summary>
        public void Init()
        {
            drawValue.lineColor = 0;
            drawValue.lineWeight = 0;
            drawValue.lineStyle = 0;
            drawValue.arrowTypeS = 0;
            drawValue.arrowTypeE = 0;
            // The fill colour defaults to white, but the no-fill flag below is set, so shapes are
            // unfilled until FillColor is given a non-transparent colour or ShapeNoFill is set to
            // false.
            drawValue.fillColor = DrawingColor.White.ToArgb();
            drawValue.fontName = "";
            // 1100 is 11 pt in the ×100 units used by FontPoint.
            drawValue.fontPoint = 1100;
            drawValue.fontColor = 0;
            drawValue.fontStyle = 0;
            drawValue.fontULine = 0;
            drawValue.textAnchor = 0;
            drawValue.textVertical = 0;
            drawValue.textAlign = 0;
            drawValue.isNoFill = true;
            drawValue.islnNoFill = false;
        }

        /// <summary>
        /// Omitted offsets and sizes are passed as -1. The two-double overload is read as width and
        /// height, and the four-double overload as start and end offsets.
        /// </summary>
        public void AddImage(string fileName)
        {
            AddImage(fileName, -1, -1, -1, -1, -1, -1);
        }

        public void AddImage(string fileName, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddImage(fileName, sxoff, syoff, exoff, eyoff, -1, -1);
        }

        public void AddImage(string fileName, double width, double height)
        {
            AddImage(fileName, -1, -1, -1, -1, width, height);
        }

        public void AddImage(string fileName, double sxoff, double syoff,
            double exoff, double eyoff, double width, double height)
        {
            // Any negative value, not only -1, is collapsed to exactly -1 so that
            // ConvertScaleToPixel passes it through unchanged instead of scaling it.
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            int imageType = 0; // ファイル名指定
            // All six values are converted to pixels using the parent's ScaleMode at the moment of
            // the call.
            parentComponent.XlsxCore.AddImage(fileName, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
                drawValue, imageType, -1, "");
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void AddImage(DrawingImage image)
        {
            AddImage(image, -1, -1, -1, -1, -1, -1);
        }

        public void AddImage(DrawingImage image, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddImage(image, sxoff, syoff, exoff, eyoff, -1, -1);
        }

        public void AddImage(DrawingImage image, double width, double height)
        {
            AddImage(image, -1, -1, -1, -1, width, height);
        }

        public void AddImage(DrawingImage image, double sxoff, double syoff,
            double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            // The in-memory image is written to a temporary file so that it can go through the
            // same file-based core call as the file overloads.
            string fileName = "";
            // The file is placed in the system temp folder with an "AD" prefix and a "png"
            // extension.
            Tools.GetRandomFileName(Path.GetTempPath(), "AD", "png", out fileName);
            image.Save(fileName);
            int imageType = 0;  // ファイル名指定
            parentComponent.XlsxCore.AddImage(fileName, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
                drawValue, imageType, -1, "");
            // The temporary file is deleted once the core call returns, and only afterwards is the
            // error reported.
            File.Delete(fileName);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        } 




        /// <summary>
        /// These hidden overloads match the public ones but pass a caller-chosen image name to the
        /// core instead of "". That name is what ImageNames lists and DeleteImage takes.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(string fileName, string imageName)
        {
            AddImage(fileName, -1, -1, -1, -1, -1, -1, imageName);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(string fileName, double sxoff, double syoff, double exoff, double eyoff, string imageName)
        {
            AddImage(fileName, sxoff, syoff, exoff, eyoff, -1, -1, imageName);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(string fileName, double width, double height, string imageName)
        {
            AddImage(fileName, -1, -1, -1, -1, width, height, imageName);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(string fileName, double sxoff, double syoff,
            double exoff, double eyoff, double width, double height, string imageName)
        {
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            int imageType = 0; // ファイル名指定
            parentComponent.XlsxCore.AddImage(fileName, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
                drawValue, imageType, -1, imageName);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(DrawingImage image, string imageName)
        {
            AddImage(image, -1, -1, -1, -1, -1, -1, imageName);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(DrawingImage image, double sxoff, double syoff, double exoff, double eyoff, string imageName)
        {
            AddImage(image, sxoff, syoff, exoff, eyoff, -1, -1, imageName);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(DrawingImage image, double width, double height, string imageName)
        {
            AddImage(image, -1, -1, -1, -1, width, height, imageName);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void AddImage(DrawingImage image, double sxoff, double syoff,
            double exoff, double eyoff, double width, double height, string imageName)
        {
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            string fileName = "";
            Tools.GetRandomFileName(Path.GetTempPath(), "AD", "png", out fileName);
            image.Save(fileName);
            int imageType = 0;  // ファイル名指定
            parentComponent.XlsxCore.AddImage(fileName, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
                drawValue, imageType, -1, imageName);
            File.Delete(fileName);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// 画像名の一覧を返す
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public string[] ImageNames
        {
            // The image names are returned straight from the core, and no error is reported on
            // read.
            get
            {
                return parentComponent.XlsxCore.ImageNames();
            }
        }

        /// <summary>
        /// 画像を削除する
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void DeleteImage(string name)
        {
            parentComponent.XlsxCore.DeleteImage(name);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// Lines use the same offset and size conventions as images, plus the xlsxShapeType cast to
        /// int.
        /// </summary>
        public void AddLine(xlsxShapeType type)
        {
            AddLine(type, -1, -1, -1, -1, -1, -1);
        }

        public void AddLine(xlsxShapeType type, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddLine(type, sxoff, syoff, exoff, eyoff, -1, -1);
        }

        public void AddLine(xlsxShapeType type, double width, double height)
        {
            AddLine(type, -1, -1, -1, -1, width, height);
        }

        public void AddLine(xlsxShapeType type, double sxoff, double syoff,
            double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            int lineType = 0;
            parentComponent.XlsxCore.AddLine((int)type, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
            drawValue, lineType);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// Shapes take the current drawValue, including the fill flags, so set fill and line
        /// attributes before calling.
        /// </summary>
        public void AddShape(xlsxShapeType type)
        {
            AddShape(type, -1, -1, -1, -1, -1, -1);
        }

        public void AddShape(xlsxShapeType type, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddShape(type, sxoff, syoff, exoff, eyoff, -1, -1);
        }

        public void AddShape(xlsxShapeType type, double width, double height)
        {
            AddShape(type, -1, -1, -1, -1, width, height);
        }

        public void AddShape(xlsxShapeType type, double sxoff, double syoff,
            double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            int shapeType = 0;
            parentComponent.XlsxCore.AddShape((int)type, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
            drawValue, shapeType);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void AddTextBox(xlsxShapeType type, string text)
        {
            AddTextBox(type, text, -1, -1, -1, -1, -1, -1);
        }

        public void AddTextBox(xlsxShapeType type, string text,
            double sxoff, double syoff, double exoff, double eyoff)
        {
            AddTextBox(type, text, sxoff, syoff, exoff, eyoff, -1, -1);
        }

        public void AddTextBox(xlsxShapeType type, string text, double width, double height)
        {
            AddTextBox(type, text, -1, -1, -1, -1, width, height);
        }

        /// <summary>
        /// The text box gets its text, offsets and size plus the current font, anchor, vertical and
        /// alignment settings from drawValue.
        /// </summary>
        public void AddTextBox(xlsxShapeType type, string text,
            double sxoff, double syoff, double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            { sxoff = -1; }
            if (syoff < 0)
            { syoff = -1; }
            if (exoff < 0)
            { exoff = -1; }
            if (eyoff < 0)
            { eyoff = -1; }
            if (width < 0)
            { width = -1; }
            if (height < 0)
            { height = -1; }
            int textBoxType = 0;
            parentComponent.XlsxCore.AddTextBox((int)type, text, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff),
            ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height),
            drawValue, textBoxType);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// Converts a length in the parent's ScaleMode to whole pixels at 96 per inch, truncating
        /// toward zero. Exactly -1 is kept as the "not given" marker.
        /// </summary>
        private int ConvertScaleToPixel(double dbl)
        {
            if (dbl == -1)
            { return (int)-1; }
            switch (parentComponent.ScaleMode)
            {
                case ScaleMode.DPI300:
                    // This mode takes 1440 units per inch, so 1440 becomes 96 and 720 becomes 48.
                    return (int)(dbl * 96 / 1440);
                case ScaleMode.Point:
                    // 72 points become 96 pixels, and 10 points become 13 after truncation.
                    return (int)(dbl * 96 / 72);
                case ScaleMode.GridRatio:
                    // The ×100 and /100 cancel out, so this is the value times 96. For example,
                    // 0.5 becomes 48.
                    return (int)(dbl * 100 * 96 / 100);
                case ScaleMode.Milliliter:
                    // 25.4 becomes 96, and 10 becomes 37 after truncation.
                    return (int)(dbl * 100 * 96 / 25.4 / 100);
                case ScaleMode.Centimeter:
                    // 2.54 becomes 96, and 1 becomes 37 after truncation.
                    return (int)(dbl * 100 * 96 / 2.54 / 100);
                case ScaleMode.Pixel:
                    return (int)dbl;
                default:
                    // Any other ScaleMode is treated like Pixel and simply truncated.
                    return (int)dbl;
            }
        }
    }
}
