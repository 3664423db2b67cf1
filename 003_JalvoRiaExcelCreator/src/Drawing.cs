/*
 * Sets shape drawing options on the core component and adds pictures, lines, shapes and text boxes
 * at positions given in the Creator's ScaleMode. The Add methods take no colors, weights or fonts;
 * those exist only as the values the setters have stored on the core, and Init resets them for
 * both the xlsx and xls paths. Colors are stored in one layout for Xls files and in another for
 * other file types, chosen by the core's ExcelFileType at the moment of each set. Every Add method
 * turns negative arguments into -1, converts the rest to pixels, and passes anchor type 0 and a
 * final -1 to the core. Only LineWeight and FontPoint report errors through SetError, and only for
 * out-of-range input.
 */
using System;


namespace JalvoRia.ExcelCreator
{
    public class Drawing
    {
        private Creator parentComponent;
        public Drawing(Creator parent)
        {
            parentComponent = parent;
        }
        /// <summary>
        /// For Xls the ARGB int is stored as is. Otherwise the red and blue bytes are swapped while
        /// alpha and green stay put: Color.FromArgb(255, 0x12, 0x34, 0x56) has ToArgb 0xFF123456
        /// and is stored as 0xFF563412.
        /// </summary>
        public System.Drawing.Color LineColor
        {
            set
            {
                if (parentComponent.CoreComponent.ExcelFileType == ExcelFileType.Xls)
                {
                    parentComponent.CoreComponent.LineColor = value.ToArgb();
                }
                else
                {
                    // The mask after each shift drops the bits the shift carried in, including the
                    // sign bits that the arithmetic right shift brings in from a negative ToArgb
                    // value.
                    parentComponent.CoreComponent.LineColor = (value.A << 24) | ((value.ToArgb() >> 16) & 0xFF) | (value.ToArgb() & 0xFF00) | ((value.ToArgb() << 16) & 0xFF0000);
                }
            }
        }
        /// <summary>
        /// For Xls the enum is stored as its int. Other file types keep only the low 24 bits and
        /// set 0x08000000, so a value of 0x123456 becomes 0x08123456.
        /// </summary>
        public xlColor LineColor2
        {
            set
            {
                if (parentComponent.CoreComponent.ExcelFileType == ExcelFileType.Xls)
                {
                    parentComponent.CoreComponent.LineColor = (int)value;
                }
                else
                {
                    // 0x70000000 has no bits in the low 24, so masking alone would give
                    // 0x08000000; adding 0x40 first makes the result 0x08000040.
                    if ((int)value == 0x70000000)
                    {
                        value = (xlColor)((int)value + 0x40);
                    }
                    parentComponent.CoreComponent.LineColor = (((int)value) & 0xFFFFFF) | 0x08000000;
                }
            }
        }
        /// <summary>
        /// Accepts 0 through 1584 inclusive; any other value sets error 34 and returns with the
        /// core unchanged. Accepted values are multiplied by 12700 and truncated, so 1.5 becomes
        /// 19050 and 0.25 becomes 3175.
        /// </summary>
        public double LineWeight
        {
            set
            {
                if (value < 0 || value > 1584)
                {
                    parentComponent.SetError((ErrorNo)34);
                    return;
                }
                parentComponent.CoreComponent.LineWeight = (int)(value * 12700);
            }
        }
        /// <summary>
        /// LineStyle and both arrow types are stored as their enum integers with no range check and
        /// no SetError.
        /// </summary>
        public LineStyle LineStyle
        {
            set
            {
                parentComponent.CoreComponent.LineStyle = (int)value;
            }
        }
        public ArrowType ArrowTypeS
        {
            set
            {
                parentComponent.CoreComponent.ArrowTypeS = (int)value;
            }
        }
        public ArrowType ArrowTypeE
        {
            set
            {
                parentComponent.CoreComponent.ArrowTypeE = (int)value;
            }
        }
        /// <summary>
        /// Uses the same Xls and non-Xls color layouts as LineColor.
        /// </summary>
        public System.Drawing.Color FillColor
        {
            set
            {
                if (parentComponent.CoreComponent.ExcelFileType == ExcelFileType.Xls)
                {
                    parentComponent.CoreComponent.FillColor = value.ToArgb();
                }
                else
                {
                    parentComponent.CoreComponent.FillColor = (value.A << 24) | ((value.ToArgb() >> 16) & 0xFF) | (value.ToArgb() & 0xFF00) | ((value.ToArgb() << 16) & 0xFF0000);
                }
            }
        }
        /// <summary>
        /// Same as LineColor2, except the 0x70000000 case adds 0x41 and gives 0x08000041, so line
        /// and fill store different numbers for that value.
        /// </summary>
        public xlColor FillColor2
        {
            set
            {
                if (parentComponent.CoreComponent.ExcelFileType == ExcelFileType.Xls)
                {
                    parentComponent.CoreComponent.FillColor = (int)value;
                }
                else
                {
                    if ((int)value == 0x70000000)
                    {
                        value = (xlColor)((int)value + 0x41);
                    }
                    parentComponent.CoreComponent.FillColor = (((int)value) & 0xFFFFFF) | 0x08000000;
                }
            }
        }
        /// <summary>
        /// Written without looking at ExcelFileType, like the text box font name, style and
        /// underline below.
        /// </summary>
        public bool ShapeNoFill
        {
            set
            {
                parentComponent.CoreComponent.ShapeNoFill = value;
            }
        }
        /// <summary>
        /// Sets the core's text box font fields, not the cell font that CellAttr sets.
        /// </summary>
        public string FontName
        {
            set
            {
                parentComponent.CoreComponent.TextBoxFontName = value;
            }
        }
        /// <summary>
        /// Accepts 1 through 4000; outside that range error 34 is set and the core keeps its old
        /// size. The value is stored in hundredths and truncated, so 10.5 becomes 1050 and 11.25
        /// becomes 1125.
        /// </summary>
        public double FontPoint
        {
            set
            {
                if (value < 1 || value > 4000)
                {
                    parentComponent.SetError((ErrorNo)34);
                    return;
                }
                parentComponent.CoreComponent.TextBoxFontPoint = (int)(value * 100);
            }
        }
        /// <summary>
        /// Stored as the plain ToArgb value whatever the file type.
        /// </summary>
        public System.Drawing.Color FontColor
        {
            set
            {
                parentComponent.CoreComponent.TextBoxFontColor = value.ToArgb();
            }
        }
        /// <summary>
        /// For non-Xls files this applies the same masking and 0x08000000 flag as LineColor2, with
        /// no special case for 0x70000000.
        /// </summary>
        public xlColor FontColor2
        {
            set
            {
                if (parentComponent.CoreComponent.ExcelFileType == ExcelFileType.Xls)
                {
                    parentComponent.CoreComponent.TextBoxFontColor = (int)value;
                }
                else
                {
                    parentComponent.CoreComponent.TextBoxFontColor = (((int)value) & 0xFFFFFF) | 0x08000000;
                }
            }
        }
        public TextBoxFontStyle FontStyle
        {
            set
            {
                parentComponent.CoreComponent.TextBoxFontStyle = (int)value;
            }
        }
        public FontULine FontULine
        {
            set
            {
                parentComponent.CoreComponent.TextBoxFontULine = (int)value;
            }
        }
        /// <summary>
        /// TextAnchor.Circle is stored as TextAnchor.Center; every other value is stored unchanged.
        /// </summary>
        public TextAnchor TextAnchor
        {
            set
            {
                if (value == TextAnchor.Circle)
                {
                    value = TextAnchor.Center;
                }
                parentComponent.CoreComponent.TextAnchor = value;
            }
        }
        public TextVertical TextVertical
        {
            set
            {
                parentComponent.CoreComponent.TextVertical = value;
            }
        }
        public TextAlign TextAlign
        {
            set
            {
                parentComponent.CoreComponent.TextAlign = value;
            }
        }

        /// <summary>
        /// Calls both core reset methods, xlsx first and then xls, whatever the current
        /// ExcelFileType is.
        /// </summary>
        public void Init()
        {
            parentComponent.CoreComponent.InitXlsxDrawValue();
            parentComponent.CoreComponent.InitXlsDrawValue();
        }


        /// <summary>
        /// The short overloads pass -1 for each value they omit: the offset form leaves width and
        /// height at -1, and the size form leaves all four offsets at -1.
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
        /// <summary>
        /// Any negative argument becomes exactly -1 before conversion, because ConvertScaleToPixel
        /// only passes through the exact value -1. Without this step, -2 in Point mode would become
        /// -2 pixels instead of the marker.
        /// </summary>
        public void AddImage(string fileName, double sxoff, double syoff, double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            {
                sxoff = -1;
            }
            if (syoff < 0)
            {
                syoff = -1;
            }
            if (exoff < 0)
            {
                exoff = -1;
            }
            if (eyoff < 0)
            {
                eyoff = -1;
            }
            if (width < 0)
            {
                width = -1;
            }
            if (height < 0)
            {
                height = -1;
            }
            // Anchor type is fixed at 0 in every Add method here, and the core always receives -1
            // as its last argument.
            int anchorType = 0;
            parentComponent.CoreComponent.AddImage(fileName, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff), ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height), anchorType, -1);
        }

        public void AddImage(System.Drawing.Image image)
        {
            AddImage(image, -1, -1, -1, -1, -1, -1);
        }
        public void AddImage(System.Drawing.Image image, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddImage(image, sxoff, syoff, exoff, eyoff, -1, -1);
        }

        public void AddImage(System.Drawing.Image image, double width, double height)
        {
            AddImage(image, -1, -1, -1, -1, width, height);
        }

        /// <summary>
        /// Writes the image to a temporary file and hands that path to the same core AddImage that
        /// the file overload uses.
        /// </summary>
        public void AddImage(System.Drawing.Image image, double sxoff, double syoff, double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            {
                sxoff = -1;
            }
            if (syoff < 0)
            {
                syoff = -1;
            }
            if (exoff < 0)
            {
                exoff = -1;
            }
            if (eyoff < 0)
            {
                eyoff = -1;
            }
            if (width < 0)
            {
                width = -1;
            }
            if (height < 0)
            {
                height = -1;
            }
            string tempFileName = "";
            int loop = 0;
            // Up to five random names are checked. When one already exists, the thread sleeps 1 to
            // 9 ms and tries again; on the sixth pass the loop exits before the existence check,
            // so that name is used as is.
            while (true)
            {
                // When Document.TemporaryPath is set it is joined to the name with a backslash;
                // otherwise the folder from Path.GetTempPath is used.
                if (!string.IsNullOrEmpty(Document.TemporaryPath))
                {
                    tempFileName = Document.TemporaryPath + @"\" + System.IO.Path.GetRandomFileName();
                }
                else
                {
                    tempFileName = System.IO.Path.GetTempPath() + System.IO.Path.GetRandomFileName();
                }

                // GetRandomFileName returns a name with its own extension, which is replaced here
                // with png.
                tempFileName = System.IO.Path.ChangeExtension(tempFileName, "png");
                if (++loop > 5)
                {
                    break;
                }
                if (System.IO.File.Exists(tempFileName))
                {
                    // Random is seeded from the process working set, and Next(1, 10) excludes 10,
                    // giving a pause of 1 to 9 ms.
                    System.Threading.Thread.Sleep((new Random((int)Environment.WorkingSet)).Next(1, 10));
                }
                else
                {
                    break;
                }
            }
            // Image.Save(string) is given no ImageFormat, so the png extension alone does not set
            // the encoding.
            image.Save(tempFileName);
            int anchorType = 0;
            parentComponent.CoreComponent.AddImage(tempFileName, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff), ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height), anchorType, -1);

            // The temporary file is deleted as soon as the core call returns, so it exists only
            // for the length of that call.
            System.IO.File.Delete(tempFileName);
        }


        public void AddLine(ShapeType type)
        {
            AddLine(type, -1, -1, -1, -1, -1, -1);
        }
        public void AddLine(ShapeType type, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddLine(type, sxoff, syoff, exoff, eyoff, -1, -1);
        }
        public void AddLine(ShapeType type, double width, double height)
        {
            AddLine(type, -1, -1, -1, -1, width, height);
        }

        /// <summary>
        /// Uses the same normalization, conversion and fixed anchor as AddImage; the ShapeType is
        /// passed as its integer.
        /// </summary>
        public void AddLine(ShapeType type, double sxoff, double syoff, double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            {
                sxoff = -1;
            }
            if (syoff < 0)
            {
                syoff = -1;
            }
            if (exoff < 0)
            {
                exoff = -1;
            }
            if (eyoff < 0)
            {
                eyoff = -1;
            }
            if (width < 0)
            {
                width = -1;
            }
            if (height < 0)
            {
                height = -1;
            }
            int anchorType = 0;
            parentComponent.CoreComponent.AddLine((int)type, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff), ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height), anchorType, -1);
        }

        public void AddShape(ShapeType type)
        {
            AddShape(type, -1, -1, -1, -1, -1, -1);
        }
        public void AddShape(ShapeType type, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddShape(type, sxoff, syoff, exoff, eyoff, -1, -1);
        }
        public void AddShape(ShapeType type, double width, double height)
        {
            AddShape(type, -1, -1, -1, -1, width, height);
        }

        /// <summary>
        /// Identical to AddLine except that it calls the core's AddShape.
        /// </summary>
        public void AddShape(ShapeType type, double sxoff, double syoff, double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            {
                sxoff = -1;
            }
            if (syoff < 0)
            {
                syoff = -1;
            }
            if (exoff < 0)
            {
                exoff = -1;
            }
            if (eyoff < 0)
            {
                eyoff = -1;
            }
            if (width < 0)
            {
                width = -1;
            }
            if (height < 0)
            {
                height = -1;
            }
            int anchorType = 0;
            parentComponent.CoreComponent.AddShape((int)type, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff), ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height), anchorType, -1);
        }


        public void AddTextBox(ShapeType type, string text)
        {
            AddTextBox(type, text, -1, -1, -1, -1, -1, -1);
        }
        public void AddTextBox(ShapeType type, string text, double sxoff, double syoff, double exoff, double eyoff)
        {
            AddTextBox(type, text, sxoff, syoff, exoff, eyoff, -1, -1);
        }
        public void AddTextBox(ShapeType type, string text, double width, double height)
        {
            AddTextBox(type, text, -1, -1, -1, -1, width, height);
        }

        /// <summary>
        /// The text is passed unchanged ahead of the six converted values; its font comes only from
        /// the text box setters above.
        /// </summary>
        public void AddTextBox(ShapeType type, string text, double sxoff, double syoff, double exoff, double eyoff, double width, double height)
        {
            if (sxoff < 0)
            {
                sxoff = -1;
            }
            if (syoff < 0)
            {
                syoff = -1;
            }
            if (exoff < 0)
            {
                exoff = -1;
            }
            if (eyoff < 0)
            {
                eyoff = -1;
            }
            if (width < 0)
            {
                width = -1;
            }
            if (height < 0)
            {
                height = -1;
            }
            int anchorType = 0;
            parentComponent.CoreComponent.AddTextBox((int)type, text, ConvertScaleToPixel(sxoff), ConvertScaleToPixel(syoff), ConvertScaleToPixel(exoff), ConvertScaleToPixel(eyoff), ConvertScaleToPixel(width), ConvertScaleToPixel(height), anchorType, -1);
        }

        /// <summary>
        /// Same conversion as in CellCanvas: pixels at 96 per inch, truncated toward zero, with -1
        /// passed through. For example, 2 cm is 75.59 px and returns 75.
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
                    return (int)(dbl * 100 * 96 / 100);
                // mm
                case ScaleMode.Mm:
                    return (int)(dbl * 100 * 96 / 25.4 / 100);
                // cm
                case ScaleMode.Cm:
                    return (int)(dbl * 100 * 96 / 2.54 / 100);
                // Pixel
                case ScaleMode.Pixel:
                    return  (int)dbl;
                // Any ScaleMode not listed is treated as pixels.
                default:
                    return (int)dbl;
            }

        }
    }
}
