/*
 * Reads and writes a sheet's print page setup: margins, paper, scale and orientation, sheet print
 * options, a custom paper size taken from a printer's DEVMODE, header and footer text, and
 * centring flags. Each Set method checks its input and stores it in in-memory fields (SETUP,
 * SETUP2, MARGIN, WSBOOL, printerEnv, printerEnv3c, header, footer and the print flags). Each Get
 * method reads those same fields when the book is not in read mode. In read mode it instead seeks
 * to the current sheet's start in the book storage and scans records by type number. Every method
 * first returns -3 when the book data or its storage is missing. Lengths cross the API in
 * millimetres and are kept in inches, using a factor of 25.4.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Text;
using System.Drawing;

namespace JalvoRia.Xls
{
#pragma warning disable 1591	// Disable warning CS1591 for XLS background classes.


    //Sheet Data.
    internal partial class XlsSheetData : XlsDisposable
    {
        //--------------------------------------------------------------
        //margin
        //--------------------------------------------------------------
        internal int SetMargin(short left, short right,
                    short top, short bottom, short header, short footer)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3; //NoXLSFile;
            }
            // Negative values pick defaults: 20 for left and right, 25 for top and bottom, 13 for
            // header and footer. These match the fallbacks GetMargin reports for a margin stored
            // as -1 or missing from the file.
            if (left < 0)
            {
                left = 20;
            }
            if (right < 0)
            {
                right = 20;
            }
            if (top < 0)
            {
                top = 25;
            }
            if (bottom < 0)
            {
                bottom = 25;
            }
            if (header < 0)
            {
                header = 13;
            }
            if (footer < 0)
            {
                footer = 13;
            }
            // Only the four page margins are capped at 1000; header and footer have no upper limit
            // here. The check runs before anything is stored, so a rejected call leaves MARGIN and
            // SETUP untouched.
            if (left > 1000 || right > 1000 || top > 1000 || bottom > 1000)
            {
                return -34;
            }
            // Worked example: left = 20 stores 20 / 25.4 ≈ 0.7874 inches. GetMargin turns that
            // back into 0.7874 * 25.4 + 0.5 = 20.5, which truncates to 20.
            if (left >= 0)
            {
                MARGIN.Left.num = (double)left / 25.4;
            }
            if (right >= 0)
            {
                MARGIN.Right.num = (double)right / 25.4;
            }
            if (top >= 0)
            {
                MARGIN.Top.num = (double)top / 25.4;
            }
            if (bottom >= 0)
            {
                MARGIN.Bottom.num = (double)bottom / 25.4;
            }
            if (header >= 0)
            {
                SETUP.numHdr = (double)header / 25.4;
            }
            if (footer >= 0)
            {
                SETUP.numFtr = (double)footer / 25.4;
            }

            return 0;
        }
        /// <summary>
        /// The Rectangle is used as four independent numbers, not as geometry. X is the left
        /// margin, Y the top, Width the right and Height the bottom, all in millimetres.
        /// </summary>
        internal int GetMargin(ref Rectangle rect, ref short header, ref short footer)
        {
            short type = -1;
            short length = -1;

            bool hasLeft = false;
            bool hasTop = false;
            bool hasRight = false;
            bool hasBottom = false;
            int pos;

            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;
            }

            if (xlsBookData.isReadMode == false)
            {
                // Adding 0.5 before the cast rounds to the nearest whole millimetre for positive
                // values. Header and footer have no -1 fallback, unlike the four margins below.
                header = (short)(SETUP.numHdr * 25.4 + 0.5);
                footer = (short)(SETUP.numFtr * 25.4 + 0.5);

                // A stored value of -1 marks a margin that was never set, and it is reported as
                // the default instead of being converted.
                rect.X = (MARGIN.Left.num == -1) ? 20 : (int)(MARGIN.Left.num * 25.4 + 0.5);
                rect.Y = (MARGIN.Top.num == -1) ? 25 : (int)(MARGIN.Top.num * 25.4 + 0.5);
                rect.Width = (MARGIN.Right.num == -1) ? 20 : (int)(MARGIN.Right.num * 25.4 + 0.5);
                rect.Height = (MARGIN.Bottom.num == -1) ? 25 : (int)(MARGIN.Bottom.num * 25.4 + 0.5);

                return 0;
            }

            // In read mode the values come from the file itself, scanning the current sheet's
            // records from its start position.
            pos = xlsBookData.GetStartPos(xlsBookData.currentSheetNo);
            XlsStorage p = xlsBookData.baseXlsStorage;
            p.Seek(pos);
            while (p.ReadRecord(ref type, ref length) == 0)
            {
                // Operator precedence groups this as (38 to 41) or 161. So only the four margin
                // record types and type 161 are handled, and everything else is skipped.
                if (type >= 38
                    && type <= 41 || type == 161)
                {
                    if (type == 38)
                    {
                        // Each margin record's value is a double at the start of the record
                        // buffer, converted to millimetres with the same rounding as the
                        // write-mode branch.
                        rect.X = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasLeft = true;
                    }
                    if (type == 39)
                    {
                        rect.Width = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasRight = true;
                    }
                    if (type == 40)
                    {
                        rect.Y = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasTop = true;
                    }
                    if (type == 41)
                    {
                        rect.Height = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasBottom = true;
                    }
                    if (type == 161)
                    {
                        // The type 161 record carries the header and footer distances as doubles
                        // at byte offsets 16 and 24.
                        header = (short)(BitConverter.ToDouble(p.buffer, 16) * 25.4 + 0.5);
                        footer = (short)(BitConverter.ToDouble(p.buffer, 24) * 25.4 + 0.5);
                        // The method returns as soon as the type 161 record is seen. So only
                        // margin records that come before it count, and any margin not yet seen
                        // gets its default.
                        if (hasLeft == false)
                        {
                            rect.X = 20;
                        }
                        if (hasRight == false)
                        {
                            rect.Width = 20;
                        }
                        if (hasTop == false)
                        {
                            rect.Y = 25;
                        }
                        if (hasBottom == false)
                        {
                            rect.Height = 25;
                        }
                        return 0;
                    }
                }
            }
            // The storage ran out before a type 161 record. Outputs already filled from earlier
            // margin records keep those values.
            return -1;
        }

        //---------------------------------------------------------------
        //page seting
        //---------------------------------------------------------------
        internal int SetPageMode(int paperSize, int scale, int orientation, double headerMargin, double footerMargin)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3; //NoXLSFile;
            }

            // Paper sizes outside 1 to 13 fall back to 9, and so do 2, 4, 6 and 10 in the switch
            // below. For example, 4 or 14 both become 9.
            if (paperSize < 1 || paperSize > 13)
            {
                paperSize = 9;
            }

            switch (paperSize)
            {
                case 2:
                case 4:
                case 6:
                case 10:
                    paperSize = 9;
                    break;
            }

            // Scale %
            if (scale < 10 || scale > 400)
            {
                scale = 100;
            }

            // Only 0 and 2 are kept. Any other value, for example 1, is stored as 2.
            switch (orientation)
            {
                case 0:
                case 2:
                    break;

                // otherwise 2
                default:
                    orientation = 2;
                    break;
            }

            // Negative header or footer distances become 13, in the same millimetre units as
            // SetMargin's defaults.
            if (headerMargin < 0)
            {
                headerMargin = 13;
            }
            if (footerMargin < 0)
            {
                footerMargin = 13;
            }

            // When SETUP.grbit has bit value 4 set, page start, resolutions and copies also get
            // starting values. The assignment to grbit below then replaces the whole flag word, so
            // that bit ends up cleared.
            if ((SETUP.grbit & 4) != 0)
            {
                SETUP.iPaperSize = (short)paperSize;
                SETUP.iScale = (short)scale;
                SETUP.iPageStart = 1;
                SETUP.iRes = 0;
                SETUP.iVRes = 0;
                SETUP.iCopies = 1;
            }

            SETUP.iPaperSize = (short)paperSize;
            SETUP.iScale = (short)scale;
            // Fit width and height are reset to 1 on every call of this overload.
            SETUP.iFitWidth = 1;
            SETUP.iFitHeight = 1;
            // The whole flag word is replaced by the orientation value (0 or 2). Bits set earlier,
            // including those GetSheetMode decodes in write mode, are cleared.
            SETUP.grbit = (short)orientation;
            SETUP.numHdr = (double)headerMargin / 25.4;
            SETUP.numFtr = (double)footerMargin / 25.4;
            SETUP2.fLandscape = (short)orientation;

            return 0;
        }
        /// <summary>
        /// 新ページ設定
        /// </summary>
        /// <param name="orientation">横:0,縦:0以外(Landscape:0,Portrait:not 0)</param>
        internal int SetPageMode(int orientation, int scale, int fitWidth, int fitHeight,
                    int paperSize, int resolution, int start)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3; //NoXLSFile;
            }

            short _res;
            byte _usePage = 0;	//UsedefaultPage=0 , UsePage=1

            // In this overload -2 means "leave unchanged" for every parameter. The range checks
            // let -2 through and replace other out-of-range values with defaults.
            if ((scale != -2 && scale < 10) || scale > 400)
            {
                scale = 100;
            }
            if ((fitWidth != -2 && fitWidth < 1) || fitWidth > 32767)
            {
                fitWidth = 1;
            }
            if ((fitHeight != -2 && fitHeight < 1) || fitHeight > 32767)
            {
                fitHeight = 1;
            }
            if (orientation != -2
                && orientation != 0
                && orientation != 2)
            {
                orientation = 2;
            }
            // A negative start becomes 1. Any start other than 1 and -2 (for example 0 or 3) turns
            // on fUsePage.
            if (start != -2 && start < 0)
            {
                start = 1;
            }
            if (start != -2 && start != 1)
            {
                _usePage = 1;
            }
            // Resolution must be -2 or 0 to 3; anything else becomes 0.
            if ((resolution != -2 && resolution < 0)
                || resolution > 3)
            {
                resolution = 0;
            }
            // The mapping reverses 1 and 3 and is stored negated. For example, resolution 1 gives
            // _res 3 and SETUP.iRes -3. A value of -2 reaches the default branch, stays -2 and is
            // not written.
            switch (resolution)
            {
                case 0:
                    _res = 0;
                    break;
                case 1:
                    _res = 3;
                    break;
                case 2:
                    _res = 2;
                    break;
                case 3:
                    _res = 1;
                    break;
                default:
                    _res = (short)resolution;
                    break;
            }
            // Unlike the other overload, paperSize is not range-checked here; any value other than
            // -2 is stored as given.
            if (paperSize != -2)
            {
                SETUP.iPaperSize = (short)paperSize;
            }
            if (scale != -2)
            {
                SETUP.iScale = (short)scale;
            }
            if (start != -2)
            {
                SETUP.iPageStart = (short)start;
            }
            if (fitWidth != -2)
            {
                SETUP.iFitWidth = (short)fitWidth;
            }
            if (fitHeight != -2)
            {
                SETUP.iFitHeight = (short)fitHeight;
            }
            if (orientation != -2)
            {
                SETUP2.fLandscape = (short)orientation;
            }
            // _usePage is only ever 0 or 1, so fUsePage is written on every call. A start of -2
            // therefore writes 0.
            if (_usePage != 254)
            {
                SETUP2.fUsePage = _usePage;
            }
            if (_res != -2)
            {
                SETUP.iRes = (short)(_res * -1);
            }
            // XOR runs only when the bit is set, so this clears bit value 4 and leaves the rest of
            // SETUP.grbit intact.
            if ((SETUP.grbit & 4) != 0)
            {
                SETUP.grbit ^= 4;
            }
            return 0;
        }
        /// <summary>
        /// 旧ページ取得
        /// </summary>
        internal int GetPageMode(ref int paperSize, ref int scale, ref int orientation, ref Rectangle rect)
        {
            short type = -1;
            short length = -1;
            bool hasLeft = false, hasTop = false, hasRight = false, hasBottom = false;
            int pos;

            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;
            }

            pos = xlsBookData.GetStartPos(xlsBookData.currentSheetNo);
            XlsStorage p = xlsBookData.baseXlsStorage;
            p.Seek(pos);
            while (p.ReadRecord(ref type, ref length) == 0)
            {
                if (type >= 38
                    && type <= 41 || type == 161)
                {
                    if (type == 38)
                    {
                        rect.X = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasLeft = true;
                    }
                    if (type == 39)
                    {
                        rect.Width = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasRight = true;
                    }
                    if (type == 40)
                    {
                        rect.Y = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasTop = true;
                    }
                    if (type == 41)
                    {
                        rect.Height = (int)(BitConverter.ToDouble(p.buffer, 0) * 25.4 + 0.5);
                        hasBottom = true;
                    }
                    if (type == 161)
                    {
                        // The flag word at offset 10 of the type 161 record is held in orientation
                        // for a moment, so its bits can be tested before it is reduced.
                        orientation = XlsBitConverter.ToUInt16(p.buffer, 10);
                        // With bit value 4 set, the stored paper size and scale are ignored and
                        // reported as 9 and 100.
                        if ((orientation & 4) != 0)
                        {
                            paperSize = 9;
                            scale = 100;
                        }
                        else
                        {
                            paperSize = XlsBitConverter.ToInt16(p.buffer, 0);
                            scale = XlsBitConverter.ToInt16(p.buffer, 2);
                        }
                        // Masking keeps only bit value 2, so the result is 0 or 2, the same values
                        // SetPageMode accepts.
                        orientation = orientation & 2;
                        if (hasLeft == false)
                        {
                            rect.X = 20;
                        }
                        if (hasRight == false)
                        {
                            rect.Width = 20;
                        }
                        if (hasTop == false)
                        {
                            rect.Y = 25;
                        }
                        if (hasBottom == false)
                        {
                            rect.Height = 25;
                        }
                        return 0;
                    }
                }
            }

            // No type 161 record was found; the outputs may hold margins from earlier records.
            return -1;
        }

        /// <summary>
        ///  新ページ取得
        /// </summary>
        internal int GetPageMode(ref int orientation, ref int scale, ref int fitWidth, ref int fitHeight, ref int paperSize, ref int resolution, ref int start, ref int fit)
        {
            short type = -1;
            short length = -1;
            short grbit;
            int pos;

            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }

            if (xlsBookData.isReadMode == false)
            {
                // fit is bit 8 of the WSBOOL flags. For example, grbit 0x0100 gives fit = 1.
                fit = (WSBOOL.grbit >> 8) & 1;
                if ((SETUP.grbit & 4) != 0)
                {
                    paperSize = 9;
                    scale = 100;
                    resolution = 0;
                    orientation = 2;
                }
                else
                {
                    paperSize = SETUP.iPaperSize;
                    scale = SETUP.iScale;
                    // Resolution is returned as stored in SETUP.iRes, without undoing
                    // SetPageMode's mapping. After SetPageMode resolution 1 this reads -3.
                    resolution = SETUP.iRes;
                    // Write mode reports SETUP2.fLandscape, while read mode derives orientation
                    // from bit value 2 of the file's flag word.
                    orientation = SETUP2.fLandscape;
                }
                start = SETUP.iPageStart;
                fitWidth = SETUP.iFitWidth;
                fitHeight = SETUP.iFitHeight;
                return 0;
            }

            pos = xlsBookData.GetStartPos(xlsBookData.currentSheetNo);
            XlsStorage p = xlsBookData.baseXlsStorage;
            p.Seek(pos);
            // The scan stops with -1 at a record of type 85. So the type 129 and type 161 records
            // are only seen if they come before it.
            while (p.ReadRecord(ref type, ref length) == 0)
            {
                if (type == 85)
                {
                    break;
                }
                if (type == 129)
                {
                    grbit = XlsBitConverter.ToInt16(p.buffer, 0);
                    fit = (grbit >> 8) & 1;
                    grbit = 0;
                }
                if (type == 161)
                {
                    // The flag word at offset 10 decides, as in write mode, whether paper size,
                    // scale, resolution and orientation come from the record or from fixed
                    // defaults.
                    grbit = XlsBitConverter.ToInt16(p.buffer, 10);
                    if ((grbit & 4) != 0)
                    {
                        paperSize = 9;
                        scale = 100;
                        resolution = 0;
                        orientation = 2;
                    }
                    else
                    {
                        paperSize = XlsBitConverter.ToInt16(p.buffer, 0);
                        scale = XlsBitConverter.ToInt16(p.buffer, 2);
                        resolution = XlsBitConverter.ToInt16(p.buffer, 12);
                        orientation = grbit & 2;
                    }
                    // Page start and fit width and height are read from offsets 4, 6 and 8 even
                    // when the defaults above are used.
                    start = XlsBitConverter.ToInt16(p.buffer, 4);
                    fitWidth = XlsBitConverter.ToInt16(p.buffer, 6);
                    fitHeight = XlsBitConverter.ToInt16(p.buffer, 8);
                    return 0;
                }
            }
            return -1;
        }

        //---------------------------------------------------------------
        //Get,Set Sheet option
        //---------------------------------------------------------------
        internal int SetSheetMode(short gridLine, short blackWhite, short draft, short headNo, int comment, int order)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }

            short _notesFlag = 0;

            //Print comment
            if (comment != -2 && comment < 0 || comment > 2)
            {
                comment = 0;
            }
            if (order != -2 && order < 0 || order > 1)
            {
                order = 0;
            }
            // Any positive comment value turns on the notes flag. For example, comment 2 stores
            // fNotes 1 and fComment 2.
            if (comment > 0)
            {
                _notesFlag = 1;	//Print comment
            }
            // For the four short flags, -1 is treated as 0, while -2 skips the assignment below.
            if (gridLine == -1)
            {
                gridLine = 0;
            }
            if (blackWhite == -1)
            {
                blackWhite = 0;
            }
            if (draft == -1)
            {
                draft = 0;
            }
            if (headNo == -1)
            {
                headNo = 0;
            }
            if (order != -2)
            {
                SETUP2.fLeftToRight = (short)order;
            }
            if (blackWhite != -2)
            {
                SETUP2.fNoColor = blackWhite;
            }
            if (draft != -2)
            {
                SETUP2.fDraft = draft;
            }
            if (comment != -2)
            {
                SETUP2.fNotes = _notesFlag;
            }
            if (comment != -2)
            {
                SETUP2.fComment = (short)comment;
            }
            // Only the value 1 changes printGridLines or printHeadNo; 0 and -2 leave them as they
            // were.
            if (gridLine != -2 && gridLine == 1)
            {
                printGridLines = 1;
            }
            if (headNo != -2 && headNo == 1)
            {
                printHeadNo = 1;
            }

            return 0;
        }
        internal int GetSheetMode(ref short gridLine, ref short blackWhite, ref short draft,
                    ref short headNo, ref int comment, ref int order, ref int center)
        {
            short type = -1;
            short length = -1;
            short _sp;
            short grbit;
            short centerFlags = 0;
            int pos;

            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3; //NoXLSFile;
            }

            if (xlsBookData.isReadMode == false)
            {
                headNo = (short)printHeadNo;
                gridLine = (short)printGridLines;
                // Horizontal centring gives bit value 1 and vertical gives 2, so both set report
                // 3.
                center = printHCenter;
                if (printVCenter != 0)
                {
                    center |= 2;
                }
                // Flags come from SETUP.grbit: bit 0 is order, bit 3 black-and-white, bit 4 draft,
                // and bits 5 and 9 are comment. Example: 0x0229 gives order 1, blackWhite 1, draft
                // 0 and comment 1.
                _sp = SETUP.grbit;
                order = _sp & 0x1;
                blackWhite = (short)((_sp >> 3) & 0x01);
                draft = (short)((_sp >> 4) & 0x01);
                // If bit value 0x20 is clear, comment keeps the value the caller passed in. The
                // read-mode branch sets it to 0 instead.
                if ((_sp & 0x20) != 0)
                {
                    if ((_sp & 0x200) != 0)
                    {
                        comment = 1;
                    }
                    else
                    {
                        comment = 2;
                    }
                }
                return 0;
            }

            pos = xlsBookData.GetStartPos(xlsBookData.currentSheetNo);

            XlsStorage p = xlsBookData.baseXlsStorage;
            p.Seek(pos);

            // The scan runs until a type 85 record or the end of storage. Outputs whose records
            // are not found keep the caller's values, and the method still returns 0.
            while (p.ReadRecord(ref type, ref length) == 0)
            {
                if (type == 85)
                {
                    break;
                }

                if (type == 42)
                {
                    headNo = XlsBitConverter.ToInt16(p.buffer, 0);
                }
                if (type == 43)
                {
                    gridLine = XlsBitConverter.ToInt16(p.buffer, 0);
                }
                // centerFlags adds the raw value of a type 131 record and 2 for a nonzero type 132
                // record. For example, both set to 1 gives 3. center is assigned only when a type
                // 161 record is reached, using the flags gathered up to that point.
                if (type == 131)
                {
                    centerFlags += XlsBitConverter.ToInt16(p.buffer, 0);
                }
                if (type == 132)
                {
                    _sp = XlsBitConverter.ToInt16(p.buffer, 0);
                    if (_sp != 0)
                    {
                        centerFlags += 2;
                        _sp = 0;
                    }
                }
                if (type == 161)
                {
                    grbit = XlsBitConverter.ToInt16(p.buffer, 10);
                    order = grbit & 1;
                    blackWhite = (short)((grbit >> 3) & 0x01);
                    draft = (short)((grbit >> 4) & 0x01);
                    _sp = (short)((grbit >> 5) & 0x01);
                    if (_sp != 0)
                    {
                        // Shift binds tighter than &, so this tests bit 9 of the flag word.
                        if ((grbit >> 9 & 1) == 1)
                        {
                            comment = 1;
                        }
                        else
                        {
                            comment = 2;
                        }
                    }
                    else
                    {
                        comment = 0;
                    }
                    center = centerFlags;
                }
            }
            return 0;
        }

        //---------------------------------------------------------------
        //set paper size
        //---------------------------------------------------------------
        internal int SetPaperSize(ushort height, ushort width, string paperName, string printerName)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3; //NoXLSFile;
            }

            //32767 is a custom size
            int paperNo = 32767;

            // Without a printer name, the PrintDocument uses its default printer settings.
            System.Drawing.Printing.PrintDocument printDoc = new System.Drawing.Printing.PrintDocument();
            if (!String.IsNullOrEmpty(printerName))
            {
                printDoc.PrinterSettings.PrinterName = printerName;
            }

            IntPtr devModeParentPtr = IntPtr.Zero;
            IntPtr devModePtr = IntPtr.Zero;
            DEVMODE devMode = new DEVMODE();
            try
            {
                // GetHdevmode hands back a global memory handle that the caller must free. So
                // every later exit unlocks and frees devModeParentPtr, and the copy is taken while
                // it is locked.
                devModeParentPtr = printDoc.PrinterSettings.GetHdevmode();
                devModePtr = GlobalLock(devModeParentPtr);
                devMode = (DEVMODE)Marshal.PtrToStructure(devModePtr, typeof(DEVMODE));
            }
            catch
            {
                // On any failure the handle is released and both pointers are zeroed, so the code
                // falls through to the branch that only patches an existing printerEnv.
                if (devModeParentPtr != IntPtr.Zero)
                {
                    GlobalUnlock(devModeParentPtr);
                    GlobalFree(devModeParentPtr);
                }
                devModeParentPtr = devModePtr = IntPtr.Zero;
            }

            if (devModeParentPtr != IntPtr.Zero)
            {
                if (!String.IsNullOrEmpty(paperName))
                {
                    // A paper name not known to that printer (GetPaperNumber returns -1) falls
                    // back to the custom size number 32767.
                    paperNo = GetPaperNumber(paperName, printDoc.PrinterSettings.PrinterName);
                    // We didn't find paperName so use custom size instead
                    if (paperNo == -1)
                    {
                        paperNo = 32767;
                    }
                }

                // The full DEVMODE is its fixed part plus the driver's extra bytes. If both are
                // zero, nothing is copied and the method returns -35.
                int allSize = devMode.dmSize + devMode.dmDriverExtra;
                if (allSize == 0)
                {
                    GlobalUnlock(devModeParentPtr);
                    GlobalFree(devModeParentPtr);
                    return -35;
                }
                // The first chunk is capped at 8222 bytes. printerEnv is two bytes longer and the
                // copy starts at index 2, so every printerEnv offset used below is two more than
                // the same offset in the DEVMODE bytes.
                int size = 8222 <= allSize ? 8222 : allSize;
                printerEnv = new byte[size + 2];

                byte[] buffer = new byte[allSize];
                Marshal.Copy(devModePtr, buffer, 0, allSize);
                Array.Copy(buffer, 0, printerEnv, 2, size);

                // Modify the captured DEVMODE fields
                byte[] shared = new byte[4];
                // The 32-bit field word at offset 74 keeps its upper bits, always gets its low
                // four bits set, and gets bit value 0x10000 when a paper name is given.
                // GetPaperSize tests that last bit to decide whether to read a name back.
                Array.Copy(printerEnv, 74, shared, 0, 4);
                uint flags = (XlsBitConverter.ToUInt32(shared, 0) & 0xfffffff0);
                if (!String.IsNullOrEmpty(paperName))
                {
                    flags |= 0x10000;
                }
                Array.Copy(BitConverter.GetBytes((uint)(flags | 0x0f)), 0, printerEnv, 74, 4);
                // Orientation is written as 1 when height is at least width, otherwise 2. For
                // example, height 297 and width 210 give 1.
                short ori = height >= width ? (short)1 : (short)2;
                Array.Copy(BitConverter.GetBytes(ori), 0, printerEnv, 78, 2);
                Array.Copy(BitConverter.GetBytes(paperNo), 0, printerEnv, 80, 2);
                Array.Copy(BitConverter.GetBytes(height), 0, printerEnv, 82, 2);
                Array.Copy(BitConverter.GetBytes(width), 0, printerEnv, 84, 2);
                // paperName must be at most 64 characters, or CopyTo throws. The padded string
                // encodes to 128 bytes, but only the first 64 are copied, so at most 32 characters
                // land at offsets 104 to 167.
                if (!String.IsNullOrEmpty(paperName))
                {
                    char[] chars = new char[64];
                    paperName.CopyTo(0, chars, 0, paperName.Length);
                    string name = new string(chars);
                    Array.Copy(Encoding.Unicode.GetBytes(name), 0, printerEnv, 104, 64);
                }

                // allSize now counts the DEVMODE bytes that did not fit into printerEnv.
                allSize -= size;
                // If the region of custom Printer Driver Info is bigger then the allowed Excel Record Size
                // Simply fold the rest of the Printer Driver Info into multiple 0x3C Excel Records
                if (printerEnv3c.dataCount > 0)
                {
                    // Reset any previous data
                    printerEnv3c.Clear();
                }
                // The rest is split into chunks of at most 8224 bytes, each appended as a type 60
                // record. Example with allSize 20000: printerEnv takes 8222, then the chunks are
                // 8224 bytes from offset 8222 and 3554 bytes from offset 16446.
                if (allSize > 0)
                {
                    int start = 0;
                    do
                    {
                        // Move the start point up where the bufSize copy ran out of elements
                        start += size;
                        size = allSize < 8224 ? allSize : 8224;
                        allSize -= size;
                        byte[] body = new byte[size];
                        Array.Copy(buffer, start, body, 0, size);
                        printerEnv3c.Append((short)60, (short)size, body);
                    } while (allSize > 0);
                }
            }
            else
            {
                // We just need to update the existing PaperSize, PaperName and Orientation
                if (printerEnv == null || printerEnv.Length < 168)
                {
                    GlobalUnlock(devModeParentPtr);
                    GlobalFree(devModeParentPtr);
                    return -34;
                }
                paperNo = 32767;

                byte[] shared = new byte[4];
                Array.Copy(printerEnv, 74, shared, 0, 4);
                uint flags = (XlsBitConverter.ToUInt32(shared, 0) & 0xfffffff0);
                if (!String.IsNullOrEmpty(paperName))
                {
                    flags |= 0x10000;
                }
                Array.Copy(BitConverter.GetBytes((uint)(flags | 0x0f)), 0, printerEnv, 74, 4);
                short ori = height >= width ? (short)1 : (short)2;
                Array.Copy(BitConverter.GetBytes(ori), 0, printerEnv, 78, 2);
                Array.Copy(BitConverter.GetBytes(paperNo), 0, printerEnv, 80, 2);
                Array.Copy(BitConverter.GetBytes(height), 0, printerEnv, 82, 2);
                Array.Copy(BitConverter.GetBytes(width), 0, printerEnv, 84, 2);
                if (!String.IsNullOrEmpty(paperName))
                {
                    char[] chars = new char[64];
                    paperName.CopyTo(0, chars, 0, paperName.Length);
                    string name = new string(chars);
                    Array.Copy(Encoding.Unicode.GetBytes(name), 0, printerEnv, 104, 64);
                }
            }

            // SETUP.iPaperSize takes the number written into printerEnv, and bit value 4 is
            // cleared so the setup fields are used.
            SETUP.iPaperSize = (short)paperNo;
            if ((SETUP.grbit & 4) != 0)
            {
                SETUP.grbit ^= 4;
            }

            GlobalUnlock(devModeParentPtr);
            GlobalFree(devModeParentPtr);
            return 0;
        }
        internal int GetPaperSize(ref int height, ref int width, ref string paperName)
        {
            short type, length;
            int pos;
            uint flags;

            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }

            if (xlsBookData.isReadMode == false)
            {
                // printerEnv must be at least 104 bytes or -6 is returned. The name is read only
                // when the 0x10000 bit is set and the array reaches 168 bytes, with trailing NUL
                // characters trimmed.
                if (printerEnv == null || printerEnv.Length < 104) return -6;
                height = width = 0;
                flags = XlsBitConverter.ToUInt32(printerEnv, 74);
                height = XlsBitConverter.ToUInt16(printerEnv, 82);
                width = XlsBitConverter.ToUInt16(printerEnv, 84);
                if ((flags & 0x10000) != 0)
                {
                    if (printerEnv.Length >= 168)
                    {
                        paperName = Encoding.Unicode.GetString(printerEnv, 104, 64).TrimEnd(new char[] { '\0' });
                    }
                }
                return 0;
            }

            type = -1;
            length = -1;
            pos = xlsBookData.GetStartPos(xlsBookData.currentSheetNo);

            XlsStorage p = xlsBookData.baseXlsStorage;
            p.Seek(pos);
            // In read mode the first type 77 record before a type 161 record is decoded at the
            // same offsets used for printerEnv. This name is not trimmed. If no such record
            // exists, the method still returns 0 and leaves the outputs unchanged.
            while (p.ReadRecord(ref type, ref length) == 0)
            {
                if (type == 161)
                {
                    break;
                }
                if (type == 77)
                {
                    height = width = 0;
                    flags = XlsBitConverter.ToUInt32(p.buffer, 74);
                    height = XlsBitConverter.ToUInt16(p.buffer, 82);
                    width = XlsBitConverter.ToUInt16(p.buffer, 84);
                    if ((flags & 0x10000) != 0)
                    {
                        if (p.buffer.Length >= 168)
                            paperName = Encoding.Unicode.GetString(p.buffer, 104, 64);
                    }
                    return 0;
                }
            }

            return 0;
        }

        //---------------------------------------------------------------
        // Header/Footer string set,get.
        //---------------------------------------------------------------
        /// <summary>
        ///  Header/Footer string set.
        /// </summary>
        /// <param name="mode">1:Header</param>
        internal int SetHeaderFooter(string left, string center, string right, int mode)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }

            int lenl = 0;
            int lenc = 0;
            int lenr = 0;

            string sl = null;
            string sc = null;
            string sr = null;

            //  Get Header/footer string if string = null.
            byte[] headerFooter = (mode == 1) ? header : footer;
            string s = null;
            if (headerFooter != null && headerFooter.Length != 0)
            {
                // Stored bytes are decoded from offset 2, while GetHeaderFooter decodes record
                // buffers from offset 0.
                s = XlsShared.GetUniString(headerFooter, 2, 1);
            }

            if (!string.IsNullOrEmpty(s))
            {
                // GetCharPos supplies the lengths of the left, centre and right parts, which are
                // cut out of s in that order. This lets a call that passes null for a part keep
                // the part already stored.
                GetCharPos(s, ref lenl, ref lenc, ref lenr);
                if (lenl > 0)
                {
                    sl = s.Substring(0, lenl);
                }
                if (lenc > 0)
                {
                    sc = s.Substring(lenl, lenc);
                }
                if (lenr > 0)
                {
                    sr = s.Substring(lenl + lenc, lenr);
                }
                // When all three lengths are -1, the whole old string is kept as the centre part
                // with "&C" in front.
                if (lenl == -1 && lenc == -1 && lenr == -1)
                {
                    sc = ("&C" + s);
                    lenc = sc.Length;
                }
            }

            //  Set new Header/footer string.
            if (left != null)
            {
                if (!left.Contains("&L") && left != string.Empty)
                {
                    sl = "&L";
                }
                else
                {
                    sl = "";
                }
                sl += left;
                lenl = sl.Length;
            }
            if (center != null)
            {
                if (!center.Contains("&C") && center != string.Empty)
                {
                    sc = "&C";
                }
                else
                {
                    sc = "";
                }
                sc += center;
                lenc = sc.Length;
            }
            if (right != null)
            {
                if (!right.Contains("&R") && right != string.Empty)
                {
                    sr = "&R";
                }
                else
                {
                    sr = "";
                }
                sr += right;
                lenr = sr.Length;
            }

            //  str - new Header/Footer String.
            int tail = lenl + lenc + lenr;
            if (tail > 510)
                return -34;// too long.
            if (tail == 0)
                return 0;
            s = "";
            if (lenl > 0)
            {
                s += sl;
            }
            if (lenc > 0)
            {
                s += sc;
            }
            if (lenr > 0)
            {
                s += sr;
            }

            BiffString p = new BiffString();
            // After encoding, the byte length must stay under 512 when SetString sets grbit to 1,
            // and under 256 when it sets grbit to 0. Otherwise -34 is returned and nothing is
            // stored.
            p.rgb = XlsShared.SetString(s, ref p);
            if (p.grbit == 1)
            {
                if (p.rgb.Length >= 512)
                    return -34;// toolong.
            }
            else if (p.grbit == 0)
            {
                if (p.rgb.Length >= 256)
                    return -34;// toolong.
            }
            if (mode == 1)
            {
                header = p.GetBytes();
            }
            else
            {
                footer = p.GetBytes();
            }
            return 0;
        }
        /// <summary>
        ///  Header/Footer string get.
        /// </summary>
        internal int GetHeaderFooter(ref string header, ref string footer)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }

            // In write mode the stored fields (this.header and this.footer) are decoded. An empty
            // or null field leaves the matching output as the caller passed it.
            if (xlsBookData.isReadMode == false)
            {
                if (this.header != null && this.header.Length != 0)
                {
                    header = XlsShared.GetUniString(this.header, 2, 1);
                }
                if (this.footer != null && this.footer.Length != 0)
                {
                    footer = XlsShared.GetUniString(this.footer, 2, 1);
                }
                return 0;
            }


            short type = -1;
            short length = -1;
            int pos;

            pos = xlsBookData.GetStartPos(xlsBookData.currentSheetNo);
            XlsStorage p = xlsBookData.baseXlsStorage;
            p.Seek(pos);
            // Read mode scans up to the type 161 record. Zero-length type 20 and type 21 records
            // are skipped, and a later nonzero record overwrites an earlier one. The method
            // returns 0 whether or not either record was found.
            while (p.ReadRecord(ref type, ref length) == 0)
            {
                if (type == 161)
                {
                    break;
                }
                if (type == 20)
                {
                    if (length == 0)
                        continue;
                    header = XlsShared.GetUniString(p.buffer, 0, 1);
                }
                if (type == 21)
                    if (length != 0)
                    {
                        footer = XlsShared.GetUniString(p.buffer, 0, 1);
                    }
            }
            return 0;
        }

        //---------------------------------------------------------------
        // Print Center
        //---------------------------------------------------------------
        internal int PrintCenter(short center)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }

            // 1 sets horizontal, 2 vertical and 3 both; other values change nothing. No value
            // clears a flag that is already set.
            switch (center)
            {
                case 1:
                    printHCenter = 1;
                    break;
                case 2:
                    printVCenter = 1;
                    break;
                case 3:
                    printHCenter = 1;
                    printVCenter = 1;
                    break;
                default:
                    break;

            }
            return 0;
        }
        internal int SetFit(bool isFit)
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null)
            {
                return -3;//NoXLSFile;
            }
            // Only the flag is stored here. GetPageMode's write-mode branch reports fit from
            // WSBOOL.grbit instead.
            this.isFit = isFit;
            return 0;
        }
    }
}
