/*
 * Shared data types and helpers for XLS workbook data. It has plain field holders for shapes, text
 * boxes, fonts and formula results, a CELLATTR record that round-trips its 25 short fields through
 * a 50-byte buffer, and a packed BitTable. The static XlsShared class turns A1 references into
 * zero-based column and row numbers plus relative-flag bits, and its nested Cells class turns
 * coordinates back into A1 text using the same flag bits. Its string helpers read and write text
 * whose flag byte selects either one byte per char or UTF-16LE, and they choose the one-byte form
 * when every char is below 0x100. Tagged color values are decoded by GetPaletteRGB, which
 * SHAPEDATA.Init uses for its defaults.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Data;
using JalvoRia.ExcelCreator.Shared;
using System.Drawing;

namespace JalvoRia.Xls
{
    /// <summary>
    /// Mutable bag of drawing-shape settings with public fields. A new instance leaves every field
    /// at its zero value, including null strings and a null image, until Init is called.
    /// </summary>
    public class SHAPEDATA
    {
        public int figureNo;
        public int blipNo;
        public int yellowPoint1;
        public int yellowPoint2;
        public uint lineColor;
        public int lineDash;
        public int lineStyle;
        public int lineWidth;
        public int linePattern;
        public uint lineForeColor;
        public uint lineBackColor;
        public int angle;
        public int arrowDirect;
        public int arrowStyleS;
        public int arrowSizeS;
        public int arrowStyleE;
        public int arrowSizeE;
        public bool isNoFill;
        public bool isHalfCls;
        public uint fillColor;
        public int fillEffect;
        public int textureNo;
        public int patternNo;
        public string fileName;
        public int colorType;
        public uint foreColor;
        public uint backColor;
        public uint gradForeColor;
        public uint gradBackColor;
        public int fixedType;
        public int gradation;
        public int variation;
        public Rectangle textMargin;
        public bool isOle;
        public Image image;
        public bool isTextBox;
        public string name;

        /// <summary>
        /// The color defaults come from GetPaletteRGB. 0x08000040 has bit 27 set and bit 28 clear,
        /// so it comes back as 0x01000000 | 0x0040 = 0x01000040, and 0x08000041 comes back as
        /// 0x01000041. Only type 8 gets lineColor 0xFFFFFFFF instead. The image field is not
        /// touched, so a reused instance keeps its previous image.
        /// </summary>
        public void Init(int type)
        {
            this.figureNo = 0;
            this.blipNo = 0;
            this.yellowPoint1 = this.yellowPoint2 = 0;
            if (type == 8)
                this.lineColor = 0xFFFFFFFF;
            else
                this.lineColor = XlsShared.GetPaletteRGB(0x08000040);
            this.lineDash = this.lineStyle = 0;
            this.lineWidth = 9525;
            this.linePattern = 0;
            this.lineForeColor = XlsShared.GetPaletteRGB(0x08000040);
            this.lineBackColor = XlsShared.GetPaletteRGB(0x08000041);
            this.angle = 0;
            this.arrowDirect = 0;
            this.arrowStyleS = this.arrowStyleE = 0;
            this.arrowSizeS = this.arrowSizeE = 0;
            this.isNoFill = false;
            this.isHalfCls = false;
            this.fillColor = XlsShared.GetPaletteRGB(0x08000041);
            this.fillEffect = 0;
            this.textureNo = 0;
            this.patternNo = 0;
            this.fileName = "";
            this.colorType = 0;
            this.foreColor = XlsShared.GetPaletteRGB(0x08000040);
            this.backColor = XlsShared.GetPaletteRGB(0x08000041);
            this.gradForeColor = XlsShared.GetPaletteRGB(0x08000041);
            this.gradBackColor = XlsShared.GetPaletteRGB(0x08000040);
            this.fixedType = 0;
            this.gradation = 0;
            this.variation = 0;
            // Rectangle's constructor takes x, y, width and height, so the margin is stored as
            // X=5, Y=0, Width=5, Height=0.
            this.textMargin = new Rectangle(5, 0, 5, 0);
            this.isOle = false;
            this.isTextBox = false;
            this.name = "";
        }
    }

    public class SHAPEPOSITION
    {
        public ushort sx;
        public ushort sxh;
        public ushort sy;
        public ushort syv;
        public ushort ex;
        public ushort exh;
        public ushort ey;
        public ushort eyv;
    }

    public class TEXTBOX
    {
        public short alcH;
        public short alcV;
        public short rot;
        public bool isSpace;
        public uint cch;
        public short cbRuns;
    }

    public class TEXTDATA
    {
        public string s;
        public short[] first;
        public short[] fntNo;
    }

    /// <summary>
    /// Both parts are created together with the instance, so they are not null unless they are
    /// reassigned.
    /// </summary>
    public class TEXTBOXINFO
    {
        public TEXTBOX textBox = new TEXTBOX();
        public TEXTDATA textData = new TEXTDATA();

        /// <summary>
        /// Resets only the textBox part, to alignment 1/1 with no rotation and zero lengths.
        /// textData is left as it was, so its string and arrays survive a call to Init.
        /// </summary>
        public void Init()
        {
            this.textBox.alcH = 1;
            this.textBox.alcV = 1;
            this.textBox.rot = 0;
            this.textBox.isSpace = false;
            this.textBox.cch = 0;
            this.textBox.cbRuns = 0;
        }
    }

    public class FONTINFO
    {
        internal string fontName;
        internal double fontPoint;
        internal int fontColor;
        internal int fontStyle;
        internal int fontULine;
    }

    /// <summary>
    /// Cell formatting as 25 short fields, where -1 is the unset marker for most of them and trot
    /// uses 999. The field initializers give a new instance ifnt, ifmt, alc and fHidden of 0, alcV
    /// of 2 and fLocked of 1, which differ from what Initialize sets.
    /// </summary>
    public class CELLATTR
    {
        /// <summary>
        /// 25 fields of 2 bytes each is exactly the length GetBytes produces, and it is also the
        /// stream's starting capacity, so the stream never has to grow.
        /// </summary>
        internal const byte RECORD_SIZE = 50;

        internal short ifnt;
        internal short ifmt;
        internal short alc;
        internal short fWrap = -1;
        internal short alcV = 2;
        internal short dgTop = -1;
        internal short dgBottom = -1;
        internal short dgLeft = -1;
        internal short dgRight = -1;
        internal short icvTop = -1;
        internal short icvBottom = -1;
        internal short icvLeft = -1;
        internal short icvRight = -1;
        internal short fls = -1;
        internal short icvFore = -1;
        internal short icvBack = -1;
        internal short fShrinkToFit = -1;
        internal short fMergeCell = -1;
        internal short grbitDiag = -1;
        internal short dgDiag = -1;
        internal short icvDiag = -1;
        internal short cIndent = -1;
        internal short trot = 999;
        internal short fLocked = 1;
        internal short fHidden;

        /// <summary>
        /// Writes the fields in declaration order, two bytes each, via BitConverter, which uses the
        /// machine's byte order. SetBytes reads them back in the same order, so adding, removing or
        /// reordering a field has to be done in both methods and in RECORD_SIZE. Returns null if
        /// any write throws.
        /// </summary>
        internal byte[] GetBytes()
        {
			using (MemoryStream ms = new MemoryStream(RECORD_SIZE))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(this.ifnt), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.ifmt), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.alc), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.fWrap), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.alcV), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.dgTop), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.dgBottom), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.dgLeft), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.dgRight), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvTop), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvBottom), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvLeft), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvRight), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.fls), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvFore), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvBack), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.fShrinkToFit), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.fMergeCell), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.grbitDiag), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.dgDiag), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.icvDiag), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.cIndent), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.trot), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.fLocked), 0, 2);
                    ms.Write(BitConverter.GetBytes(this.fHidden), 0, 2);
                    return ms.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Reads 25 consecutive 16-bit values from the start of bytes into the fields, in GetBytes
        /// order. Returns false for null input or when a read throws; in the throwing case the
        /// fields read before the failure have already been overwritten.
        /// </summary>
        internal bool SetBytes(byte[] bytes)
        {
            if (bytes == null)
                return false;
            try
            {
                int index = 0;
                this.ifnt = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.ifmt = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.alc = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.fWrap = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.alcV = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.dgTop = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.dgBottom = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.dgLeft = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.dgRight = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvTop = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvBottom = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvLeft = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvRight = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.fls = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvFore = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvBack = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.fShrinkToFit = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.fMergeCell = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.grbitDiag = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.dgDiag = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.icvDiag = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.cIndent = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.trot = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.fLocked = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                this.fHidden = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Marks every field unset with -1, except trot, which gets 999. Unlike the field
        /// initializers, this also sets ifnt, ifmt, alc, alcV, fLocked and fHidden to -1.
        /// </summary>
        internal void Initialize()
        {
            this.ifnt = -1;
            this.ifmt = -1;
            this.alc = -1;
            this.fWrap = -1;
            this.alcV = -1;
            this.dgTop = -1;
            this.dgBottom = -1;
            this.dgLeft = -1;
            this.dgRight = -1;
            this.icvTop = -1;
            this.icvBottom = -1;
            this.icvLeft = -1;
            this.icvRight = -1;
            this.fls = -1;
            this.icvFore = -1;
            this.icvBack = -1;
            this.fShrinkToFit = -1;
            this.fMergeCell = -1;
            this.grbitDiag = -1;
            this.dgDiag = -1;
            this.icvDiag = -1;
            this.cIndent = -1;
            this.trot = 999;
            this.fLocked = -1;
            this.fHidden = -1;
        }

        /// <summary>
        /// Overwrites all 25 fields of a destination that must already exist; nothing is allocated
        /// here.
        /// </summary>
        internal void CopyTo(ref CELLATTR destination)
        {
            destination.ifnt = this.ifnt;
            destination.ifmt = this.ifmt;
            destination.alc = this.alc;
            destination.fWrap = this.fWrap;
            destination.alcV = this.alcV;
            destination.dgTop = this.dgTop;
            destination.dgBottom = this.dgBottom;
            destination.dgLeft = this.dgLeft;
            destination.dgRight = this.dgRight;
            destination.icvTop = this.icvTop;
            destination.icvBottom = this.icvBottom;
            destination.icvLeft = this.icvLeft;
            destination.icvRight = this.icvRight;
            destination.fls = this.fls;
            destination.icvFore = this.icvFore;
            destination.icvBack = this.icvBack;
            destination.fShrinkToFit = this.fShrinkToFit;
            destination.fMergeCell = this.fMergeCell;
            destination.grbitDiag = this.grbitDiag;
            destination.dgDiag = this.dgDiag;
            destination.icvDiag = this.icvDiag;
            destination.cIndent = this.cIndent;
            destination.trot = this.trot;
            destination.fLocked = this.fLocked;
            destination.fHidden = this.fHidden;
        }
    }

    internal class FormulaAnswer
    {
        internal double num;
        internal short type;
        internal short len;
        internal string s;
    }

    /// <summary>
    /// Limits, record identifiers and error codes as constants, plus static conversion helpers that
    /// keep no state between calls.
    /// </summary>
    internal static class XlsShared
    {
        /// <summary>
        /// A1toXY and Cells.SetXY compare zero-based coordinates against these two limits with
        /// &lt;=, so 256 and 65536 themselves pass.
        /// </summary>
        public const int XLS_MAX_COLUMN = 256;
        public const int XLS_MAX_ROW = 65536;
        /// <summary>
        /// This is the longest text Cells.SetXY can build: '$', two letters, '$' and the five
        /// digits of row 65537.
        /// </summary>
        public const int XLS_MAX_A1STRINGLENGTH = 9;

        public const int _MAX_SHEETNAME = 31; //'ダブルクォーテーション含まず
        public const int _MAX_CELLSTRING = 32767;
        public const int _MAX_POINT = 409;


        public const int FONT_NORMAL = 400;
        public const int FONT_BOLD = 700;

        public const int CONTINUETYPE_DEFAULT = 0;
        public const int CONTINUETYPE_4D = 1;
        public const int CONTINUETYPE_EC = 2;

        public const int _MAX_RECORD = 8224;
        public const int _MAX_BUFFER = 8224;
        public const int _MAX_SHEET = 255; //'Sheet数
        public const int _MAX_STRBLOCK = 8224;
        public const int _MAX_BREAK = 256;
        public const int _MAX_BREAKY = 1026;

        //  変換CONST
        public const double XL_MMTOINCH = 25.4;
        public const int XL_PAGEBREAK_SIZE97 = 6;
        public const int DEFAULT_COLWIDTH = 2304;
        public const double DEFAULT_ROWHEIGHT = 13.5;
        public const int DEFAULT_SYSTEMXF = 0x15;
        public const int DEFAULT_XFNO = 15;

        //CellType
        public const int ID_BLANK = 0x201;
        public const int ID_DOUBLE = 0x203;
        public const int ID_STRING95 = 0x204;
        public const int ID_BOOLERR = 0x205;
        public const int ID_STRING = 0xFD;
        public const int ID_FORMULA = 0x06;
        public const int ID_ANSER = 0x207;
        public const int ID_RKNUM = 0x027E;
        public const int ID_MUL_BLANK = 0x00BE;
        public const int ID_MUL_RKNUM = 0x00BD;
        public const int ID_CONTINUEREC = 0x3C;
        public const int ID_TEXTOBJECT = 0x01B6;

        //LEXの種類
        public const int LEX_CELL_IS_INVALID = -1;
        public const int LEX_CELL_IS_SPACE = 0;
        public const int LEX_CELL_IS_LONG = 1;
        public const int LEX_CELL_IS_DOUBLE = 2;
        public const int LEX_CELL_IS_BOOL_ERR = 3;
        public const int LEX_CELL_IS_STRING = 4;
        public const int LEX_CELL_IS_STRINGA = 5;
        public const int LEX_CELL_IS_STRING95 = 6;

        // 名前
        public const int NAME_OF_CONSOLIDATE_AREA = 256;
        public const int NAME_OF_PRINT_AREA = 6;
        public const int NAME_OF_PRINT_TITLES = 7;
        public const int NAME_OF_SHEET__TITLE = 12;

        //Error種類
        public const int XL_ERROR = -1;
        public const int XL_NOERROR = 0;
        /// <summary>
        /// Has the same value as XL_ERROR, so the two codes can't be told apart by value alone.
        /// </summary>
        public const int XL_FILE_OPEN_ERR = -1;
        public const int XL_HANDLE_ERR = -2;
        public const int XL_NO_OPEN = -3;
        public const int XL_NO_SHEET = -4;
        public const int XL_WRITE_ERR = -5;
        public const int XL_ACTION_ERR = -6;
        public const int XL_DATA_CAT_ERR = -7;
        public const int XL_ERRORVAL_ERR = -8;
        public const int XL_INVALIDFILENAME = -9;
        public const int XL_COPY_ERR = -10;
        public const int XL_COMBO_ERR = -11;
        public const int XL_CLEAR_ERR = -20;
        public const int XL_COPY2_ERR = -21;
        public const int XL_PASTE_ERR = -22;
        public const int XL_INSERT_ERR = -23;
        public const int XL_DELETE_ERR = -24;
        public const int XL_LENGTH_ERR = -31;
        public const int XL_POINT_ERR = -32;
        public const int XL_ATTR_ERR = -33;
        public const int XL_PARAM_ERR = -34;
        public const int XL_NO_DATA = -35;
        public const int XL_END_OF_DATA = -36;
        public const int XL_VERPOINT_ERR = -37;
        public const int XL_NOMEMORY1_ERR = -40;
        public const int XL_NOMEMORY2_ERR = -41;
        public const int XL_INTERNAL_ERR = -50;
        public const int XL_FUNC_ERR = -100;
        public const int XL_FILE_CREATE_ERR = -300;
        public const int XL_TEMPFILE_CREATE_ERR = -301;
        public const int XL_TEMPFILE_OPEN_ERR = -302;
        public const int XL_STREAM_ERR = -303;
        public const int XL_PROTECT_ERR = -304;


        // '+====================== 関数 ===============================+
        public static bool A1toXY(string A1String, ref int sx, ref int sy, ref int relativFlg)
        {
            // Parses one A1-style reference into zero-based sx and sy. relativFlg starts at 3; a
            // '$' before the column clears bit 2 and a '$' before the row clears bit 1, so '$B$5'
            // gives flag 0, sx 1, sy 4. An absent part comes back as -1: 'C' alone gives sx 2, sy
            // -1, and '7' gives sx -1, sy 6. Parsing stops at ':', so A1toXYW can pass a whole
            // range. An empty string throws on the first index.
            if (A1String == null) return false;

            relativFlg = 3;
            sx = sy = 0;
            bool hasColumn = false, hasRow = false, end = false;
            char c;
            int i = 0;
            if (A1String[i] == '$')
            {
                i++;
                relativFlg ^= 2;
                hasColumn = true;
            }
            int length = A1String.Length;

            // カラム解析
            c = A1String[i];
            // Letters accumulate in bijective base 26 with A=1 through Z=26: 'AB' gives 1*26+2 =
            // 28, which the later decrement turns into column 27. Lowercase is uppercased first.
            // Any other character at or above 'A', such as '[' or '_', rejects the whole string.
            while (i < length && (c = A1String[i]) >= 'A')
            {
                if (c >= 'a' && c <= 'z') c = (char)(c - 32);
                if (c < 'A' || c > 'Z') return false;
                // 小文字はすでに大文字に変更済みです
                c = (char)(c - 0x40);
                sx *= 26;
                sx += c;
                end = true;
                i++;
            }

            // カラムしかない 
            if (end && (i == length || A1String[i] == ':'))
            {
                // A column with nothing after it, or followed by ':', means a whole column, and sy
                // goes from 0 to -1. If the column is out of range, execution falls through and
                // later returns false, because no row digits follow.
                sx--;
                sy--;
                if (sx >= 0 && sx <= XLS_MAX_COLUMN) return true;
            }
            // 絶対？
            if (hasColumn && (!end))
            {
                // A '$' followed by no letters belongs to the row. The index steps back onto it
                // and the column flag bit is restored, so the next check reads it as a row '$'.
                // For '$5' this ends with relativFlg 2, sx -1 and sy 4.
                i--;
                relativFlg ^= 2;
            }
            // おしりにきてるね
            if (i >= length) return false;
            if (A1String[i] == '$')
            {
                i++;
                relativFlg ^= 1;
            }

            // A row number must start with 1 to 9, so a leading zero as in 'A05' is rejected.
            if (A1String[i] < '1' || A1String[i] > '9') return false;
            hasRow = true;
            // c is preset to '\0' for a single trailing digit, because the scan below then never
            // runs and c would still hold the last character read by earlier steps.
            if (i + 1 >= length) c = '\0';

            int c1 = 1;
            // Scans the remaining digits, leaving c on the first non-digit, or on the last digit
            // when the string ends. A stop at ':' is accepted; any other trailing character, as in
            // 'A5x', fails the length check below.
            for (; c1 + i < length; c1++)
            {
                c = A1String[i + c1];
                if (c < '0' || c > '9') break;
            }
            switch (c)
            {
                case '\0':
                case ':':
                    break;
                default:
                    if ((c1 + i != length))
                        return false;
                    break;
            }

            // 数字を取る
            StringBuilder rowDigits = new StringBuilder();
            // The digits are collected again from the start of the row. TryParse, and therefore
            // the method, fails when they overflow an int.
            for (c1 = i; c1 < length; c1++)
            {
                c = A1String[c1];
                if (c < '0' || c > '9') break;
                rowDigits.Append(c);
            }

            if (!int.TryParse(rowDigits.ToString(), out sy))
                return false;

            // 大きな数がきたら
            sx--;
            // Both coordinates become zero-based. With no column letters sx drops from 0 to -1 and
            // the column check is skipped. The row can't go below 0 here because of the
            // leading-digit rule.
            sy--;
            if (end)
                if (sx < 0 || sx > XLS_MAX_COLUMN)
                    return false;

            if (hasRow)
                if (sy < 0 || sy > XLS_MAX_ROW)
                    return false;

            return true;
        }

        public static bool A1toXYW(string A1String, ref int sx, ref int sy, ref int ex, ref int ey, ref int sRelativFlg, ref int eRelativFlg)
        {
            if (A1String == null) return false;

            // Splits on the first ':'. Without one, the single cell is both start and end. With
            // one, the first call is given the full string, which A1toXY stops reading at the
            // colon, and the second call parses the text after it. 'A1:C3' gives (0,0) to (2,2),
            // and each end keeps its own relative flags. If the start fails, ex and ey are left
            // untouched.
            int index = A1String.IndexOf(':');
            if (index < 0)
            {
                bool flg1 = A1toXY(A1String, ref sx, ref sy, ref sRelativFlg);
                if (!flg1) return false;

                ex = sx;
                ey = sy;

                return true;
            }

            string tmp = A1String.Substring(index + 1);
            bool flg = A1toXY(A1String, ref sx, ref sy, ref sRelativFlg);
            if (flg)
                flg = A1toXY(tmp, ref ex, ref ey, ref eRelativFlg);

            return flg;
        }

        internal static string GetString(byte[] buffer, int index, int length, bool isCompression)
        {
            // When isCompression is set, the byte at index is an option flag and the text follows
            // it. Flag bit 0 selects UTF-16LE, where length is passed to Encoding.Unicode as a
            // byte count and so yields length/2 chars; otherwise each byte becomes one char of the
            // same code. Without isCompression the bytes are decoded as ASCII, whose decoder
            // replaces bytes above 0x7F.
            int i = index;
            byte optionFlags = 0;
            if (isCompression)
            {
                optionFlags = buffer[i];
                i++;
            }
            if ((optionFlags & 0x01) != 0x00)
            {
                return Encoding.Unicode.GetString(buffer, i, length);

            }
            else
            {
                if (isCompression)
                {
                    char[] ch = new char[length];
                    for (int j = 0; j < length; j++)
                    {
                        ch[j] = (char)buffer[i + j];
                    }
                    return new string(ch);
                }
                else
                    return Encoding.ASCII.GetString(buffer, i, length);
            }
        }

        /// <summary>
        /// Picks the shorter encoding. If every char is below 0x100, it writes one byte per char
        /// with grbit 0; otherwise it writes UTF-16LE, two bytes per char, with grbit 1. 'Aé'
        /// becomes 0x41 0xE9, while a single char at 0x100 or above switches the whole string. cch
        /// is the char count in both cases and wraps past 65535 because of the ushort cast. A null
        /// biffString is replaced by a new one that the caller sees through ref.
        /// </summary>
        internal static byte[] SetString(string s, ref BiffString biffString)
        {
            if (biffString == null)
                biffString = new BiffString();

            biffString.cch = (ushort)s.Length;
            if (XlsShared.CanCompression(s))
            {
                biffString.grbit = 0;
                byte[] ret = new byte[s.Length];
                for (int i = 0; i < s.Length; i++)
                {
                    ret[i] = (byte)s[i];
                }
                return ret;
            }
            else
            {
                biffString.grbit = 1;
                return Encoding.Unicode.GetBytes(s);
            }
        }

        /// <summary>
        /// A single byte with bit 7 set makes the whole array be read as UTF-16LE, decoded and
        /// re-encoded, with cch reset to the decoded char count. Otherwise the same array instance
        /// is returned with grbit 0 and cch equal to its byte length. So {0x41, 0x00} counts as two
        /// one-byte chars, not as one UTF-16 'A'.
        /// </summary>
        internal static byte[] SetString(byte[] bytes, ref BiffString biffString)
        {
            if (biffString == null)
                biffString = new BiffString();

            int length = bytes.Length;

            biffString.cch = (ushort)length;

            // 全体が0x80以下
            int i = 0;
            for (; i < length; i++)
            {
                if ((bytes[i] & 0x80) != 0x00) break;
            }
            if (i < length)
            {
                biffString.grbit = 1;
                string s = Encoding.Unicode.GetString(bytes);
                biffString.cch = (ushort)s.Length;
                return Encoding.Unicode.GetBytes(s);
            }
            else
            {
                biffString.grbit = 0;
                return bytes;
            }
        }

        /// <summary>
        /// True when every char fits in one byte, below 0x100, and also for an empty string.
        /// SetString relies on this to choose one-byte output.
        /// </summary>
        internal static bool CanCompression(string s)
        {
            int i = 0;
            for (; i < s.Length; i++)
            {
                if (s[i] >= 0x0100) // 特殊な文字あり
                    break;
            }
            if (i >= s.Length)
                return true;

            return false;
        }

        /// <summary>
        /// Byte 0 is a flag and never part of the result. When its bit 0 is clear, every byte equal
        /// to 0xA5 is replaced by a backslash in the caller's own array before the rest is decoded
        /// as ASCII, so the array stays changed after the call. An empty array throws on the flag
        /// read.
        /// </summary>
        internal static string GetSJISString(byte[] bytes)
        {
            if ((bytes[0] & 0x01) != 0x00)
            {
                return Encoding.ASCII.GetString(bytes, 1, bytes.Length - 1);
            }
            else
            {
                for (int i = 0; i < bytes.Length; i++)
                {
                    if (bytes[i] == 0xA5)
                        bytes[i] = (byte)'\\';
                }
                return Encoding.ASCII.GetString(bytes, 1, bytes.Length - 1);
            }
        }

        /// <summary>
        /// Uses bytes[0] as the flag and starts reading at index 1. Only when that flag is exactly
        /// 0x01 is bytes[1] taken as the encoding byte, and the text then starts at index 2.
        /// </summary>
        internal static string GetUniString(byte[] bytes)
        {
            return GetUniString(bytes, 1, bytes[(byte)0], -1);
        }

        internal static string GetUniString(byte[] bytes, int index, byte flag)
        {
            return GetUniString(bytes, index, flag, -1);
        }

        /// <summary>
        /// A negative len means "to the end of the array". In that case the encoding byte consumed
        /// when flag is 0x01 is also subtracted from the length, while an explicit len is used as
        /// given. Encoding bit 0 selects UTF-16LE, with length counted in bytes; otherwise each
        /// byte widens to one char.
        /// </summary>
        internal static string GetUniString(byte[] bytes, int index, byte flag, int len)
        {
            int length = (len < 0 ? bytes.Length - index : len);
            byte grbit = (byte)0x00;
            if (flag == 0x01)
            {
                grbit = bytes[index++];
                if (len < 0) length--;
            }
            if ((grbit & 0x01) != 0x00)
            {
                return Encoding.Unicode.GetString(bytes, index, length);
            }
            else
            {
                char[] ch = new char[length];
                int i;
                // The byte copy is capped at the bytes actually present, so an oversized len
                // shortens the result instead of throwing: 5 bytes, index 2 and len 10 yield 3
                // chars.
                int l = Math.Min(ch.Length, bytes.Length - index);
                for (i = 0; i < l; i++)
                {
                    ch[i] = (char)bytes[i + index];
                }
                return new string(ch, 0, i);
            }
        }

        /// <summary>
        /// Writes value into array[index] through array[index + length - 1]. A length of 0 writes
        /// nothing, and a range past the end throws IndexOutOfRangeException.
        /// </summary>
        internal static void Fill<T>(ref T[] array, T value, int index, int length)
        {
            for (int i = index; i < length + index; i++)
            {
                array[i] = value;
            }
        }

        /// <summary>
        /// Equal only when both arrays have the same length and every byte matches; two empty
        /// arrays count as equal.
        /// </summary>
        internal static bool ArrayEquals(byte[] item1, byte[] item2)
        {
            if (item1.Length != item2.Length) return false;
            for (int i = 0; i < item1.Length; i++)
            {
                if (item1[i] != item2[i]) return false;
            }
            return true;
        }

        /// <summary>
        /// Compares the first length bytes. length is lowered to the shorter array only when both
        /// arrays are shorter than it; if just one is shorter, the loop indexes past that array and
        /// throws unless a mismatch is found first.
        /// </summary>
        internal static bool ArrayEquals(byte[] item1, byte[] item2, int length)
        {
            if (item1.Length < length && item2.Length < length)
                length = Math.Min(item1.Length, item2.Length);
            for (int i = 0; i < length; i++)
            {
                if (item1[i] != item2[i]) return false;
            }
            return true;
        }

        /// <summary>
        /// A valid name is non-empty, at most 31 chars, and free of backslash, slash, colon,
        /// brackets, '?' and '*'. So 'Q1/Q2' and any 32-char name are rejected.
        /// </summary>
        internal static bool IsValidSheetName(string sheetName)
        {
            if (string.IsNullOrEmpty(sheetName))
                return false;
            if (sheetName.Length > XlsShared._MAX_SHEETNAME)
                return false;
            foreach (char ch in sheetName)
            {
                // シートで使えない文字
                if (ch == '\\' || ch == '/' || ch == ':' || ch == '[' || ch == ']' || ch == '?' || ch == '*')
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Decodes a tagged 32-bit color. The exact values 0x10000011 and 0x10000001 give white and
        /// black. Any other value with bit 28 set goes to GetParcent. Bit 27 set keeps the low 16
        /// bits with 0x01 in the top byte, so 0x08000040 becomes 0x01000040. Otherwise the low
        /// three bytes are read as red, green and blue and repacked in the same positions:
        /// 0x00336699 returns 0x00336699, and only the top byte is dropped.
        /// </summary>
        internal static uint GetPaletteRGB(uint index)
        {
            bool flg = false;

            if (index == 0x10000001 || index == 0x10000011)
            {
                if ((index & 0x11) == 0x11) // 白
                {
                    return XlsShared.RGB(0xFF, 0xFF, 0xFF);
                }
                else // 黒
                {
                    return XlsShared.RGB(0, 0, 0);
                }
            }
            if (((index >> 28) & 0x01) == 0x01)
            {
                return XlsShared.GetParcent(index);
            }

            flg = (((index >> 27) & 0x01) == 0x01) ? true : false;

            if (flg == false)
            {
                byte r, g, b;
                r = (byte)(index & 0xFF);
                g = (byte)((index >> 8) & 0xFF);
                b = (byte)((index >> 16) & 0xFF);

                return XlsShared.RGB(r, g, b);
            }
            else
            {
                ushort color = (ushort)(index & 0xFFFF);
                return 0x01000000u | color;
            }
        }

        /// <summary>
        /// Reads an amount of 0 to 255 from bits 16-23 and a mode from bits 8-15. Mode 2 mirrors
        /// the amount into 255 to 510. The amount is then scaled by 1000/510 and truncated. Amount
        /// 128 in any other mode gives 250; with mode 2 it becomes 255 + 127 = 382, which gives
        /// 749. The result always lies between 0 and 1000.
        /// </summary>
        public static uint GetParcent(uint index)
        {
            byte tmp = (byte)((index >> 8) & 0xFF);
            ushort parcent = (ushort)((index >> 16) & 0xFF);
            if (tmp == 0x02)
                parcent = (ushort)(XlsShared._MAX_SHEET + (XlsShared._MAX_SHEET - parcent));
            double d = parcent / (XlsShared._MAX_SHEET * 2.0);
            return (uint)(d * 1000.0);
        }

        /// <summary>
        /// Each component is cut to its low byte before red goes into bits 0-7, green into 8-15 and
        /// blue into 16-23. So RGB(300, 0, 0) gives 0x2C, and the top byte is always 0.
        /// </summary>
        public static uint RGB(int r, int g, int b)
        {
            return ((uint)((byte)(r) | ((uint)((byte)(g)) << 8) | ((uint)((byte)(b)) << 16)));
        }

        internal static bool IntersectRect(int sx1, int sy1, int ex1, int ey1, int sx2, int sy2, int ex2, int ey2)
        {
            // The test checks whether the ranges of the two rectangles overlap in both axes. All
            // bounds are inclusive, so rectangles that only touch on an edge count as intersecting.
            if (sy1 <= ey2 && sy2 <= ey1)
                if (sx1 <= ex2 && sx2 <= ex1)
                {
                    return true;
                }
            // This test passes when a start or end row of the second rectangle lies within the
            // first rectangle's rows and a start or end column lies within its columns.
            if ((sy2 >= sy1 && sy2 <= ey1) || (ey2 >= sy1 && ey2 <= ey1))
                if ((sx2 >= sx1 && sx2 <= ex1) || (ex2 >= sx1 && ex2 <= ex1))
                {
                    return true;
                }
            return false;
        }


        /// <summary>
        /// Maps a zero-based column to letters: 0 gives 'A', 25 'Z', 26 'AA', and 255 gives 'IV'
        /// (255/26 - 1 = 8, 255 % 26 = 21). A byte never needs more than two letters, which is why
        /// name holds two chars.
        /// </summary>
        internal static string GetColumnName(byte x)
        {
            int i = 0;
            char[] name = new char[2];
            if (x >= 26) name[i++] = (char)('A' + ((x / 26 - 1) % 26));
            name[i++] = (char)('A' + (x % 26));
            return new string(name, 0, i);
        }


        /// <summary>
        /// Builds A1 text from zero-based coordinates, the reverse of A1toXY. The flag bits mean
        /// the same here: a cleared bit 2 or bit 1 puts '$' before the column or the row. The last
        /// successful result is kept for GetName.
        /// </summary>
        internal class Cells
        {
            private string name;
            /// <summary>
            /// Ten chars cover the longest possible result of nine, XLS_MAX_A1STRINGLENGTH.
            /// </summary>
            private char[] cellName = new char[10];

            public Cells() { }
            public Cells(int x, int y) { SetXY(x, y); }
            public Cells(int x, int y, int relativFlg) { SetXY(x, y, relativFlg); }

            internal string SetXY(int x, int y)
            {
                return SetXY(x, y, 0x03);
            }

            /// <summary>
            /// A value of -1 for either coordinate leaves that part out, giving a whole-row or
            /// whole-column reference; SetXY(27, 4, 0) yields '$AB$5'. Out-of-range input returns
            /// an empty string and leaves name as it was, which is null on an instance made by the
            /// default constructor.
            /// </summary>
            internal string SetXY(int x, int y, int relativFlg)
            {
                int xp = 0;
                cellName[0] = '\0';
                if (x < -1 || x > XLS_MAX_COLUMN || y < -1 || y > XLS_MAX_ROW) return "";

                if (x >= 0)
                {
                    if ((relativFlg & 2) == 0) cellName[xp++] = '$';
                    // Same two-letter scheme as GetColumnName; 256, which the range check still
                    // allows, gives 'IW'.
                    if (x >= 26) cellName[xp++] = (char)('A' + ((x / 26 - 1) % 26));
                    cellName[xp++] = (char)('A' + (x % 26));
                }
                if (y >= 0)
                {
                    if ((relativFlg & 1) == 0) cellName[xp++] = '$';
                    // The row is written one-based, so y 65536 produces the five digits 65537.
                    string tmp = (y + 1).ToString();
                    tmp.CopyTo(0, cellName, xp, tmp.Length);
                    xp += tmp.Length;
                }
                name = new string(cellName, 0, xp);

                return name;
            }

            internal string GetName()
            {
                return name;
            }
        }
    }

    /// <summary>
    /// Fixed-size packed bit array. data is allocated only in SetBitSize, so that must run before
    /// any bit is set. bitCount is the logical size and byteCount the number of bytes needed to
    /// hold it.
    /// </summary>
    internal class BitTable
    {
        internal const int BIT_PAR_BYTE = 8;

        internal byte[] data;
        internal int byteCount;     // ビットテーブル全体の大きさ
        internal int bitCount;      // 有効ビットの数

        /// <summary>
        /// Empty means a size of zero or less, whatever the stored bytes contain.
        /// </summary>
        internal bool IsEmpty
        {
            get
            {
                if (this.bitCount > 0)
                    return false;
                else
                    return true;
            }
        }

        /// <summary>
        /// Copies both sizes and the bytes. A new destination array is allocated only when
        /// destination has none; an existing one is reused, so a shorter one makes Array.CopyTo
        /// throw and a longer one keeps its extra bytes. When this table has no data, destination
        /// keeps its own array.
        /// </summary>
        internal void CopyTo(ref BitTable destination)
        {
            destination.bitCount = this.bitCount;
            destination.byteCount = this.byteCount;
            if (this.data != null)
            {
                if (destination.data == null)
                    destination.data = new byte[this.data.Length];
                this.data.CopyTo(destination.data, 0);
            }
        }

        /// <summary>
        /// Indexes at or beyond bitCount read as false instead of throwing. Bit n lives in byte n/8
        /// under the mask 1 &lt;&lt; (n % 8), so bit 9 is 0x02 of data[1].
        /// </summary>
        internal bool GetBit(int index)
        {
            if (index >= this.bitCount)
                return false;
            int j = index / BIT_PAR_BYTE;
            // データの配置はバイト境界に合わせて右から左に並べてある
            if ((this.data[j] & (1 << (index % BIT_PAR_BYTE))) == 0)
                return false;
            return true;
        }

        /// <summary>
        /// Returns false and changes nothing for indexes at or beyond bitCount; a false bitOn is
        /// handed on to ClearBit.
        /// </summary>
        internal bool SetBit(int index, bool bitOn)
        {
            if (index >= this.bitCount)
                return false;
            if (bitOn == false)
                return this.ClearBit(index);

            int j = index / BIT_PAR_BYTE;
            // データの配置はバイト境界に合わせて右から左に並べてある
            this.data[j] |= (byte)(1 << (index % BIT_PAR_BYTE));
            return true;
        }

        /// <summary>
        /// Clears the bit by ANDing with the inverted mask, for example 0xFF ^ 0x02 = 0xFD for bit
        /// 9. Out-of-range indexes return false.
        /// </summary>
        internal bool ClearBit(int index)
        {
            if (index >= this.bitCount)
                return false;
            int j = index / BIT_PAR_BYTE;
            // データの配置はバイト境界に合わせて右から左に並べてある
            this.data[j] &= (byte)(0xff ^ (1 << (index % BIT_PAR_BYTE)));
            return true;
        }

        /// <summary>
        /// Rounds up to whole bytes, so 10 bits need 2 bytes and 0 bits need none. A new zeroed
        /// array is always allocated, which discards every bit set before.
        /// </summary>
        internal void SetBitSize(int count)
        {
            this.bitCount = count;
            this.byteCount = (count + BIT_PAR_BYTE - 1) / BIT_PAR_BYTE;
            this.data = new byte[this.byteCount];
        }
    }

    /// <summary>
    /// Mutable box whose single field can be read and changed by everyone holding the same
    /// instance.
    /// </summary>
    internal class RefValue<T>
    {
        public T value;
    }
}
