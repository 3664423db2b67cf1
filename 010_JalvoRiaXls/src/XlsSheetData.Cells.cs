/*
 * Reads and edits one worksheet's cell-level data on behalf of the book object. Conditional
 * formats and hyperlinks are parsed from records in the `end` record list into cached lists.
 * Column formats come from the colWidth list when editing, or from the raw sheet stream in read
 * mode. Row, column and block edits are forwarded to the `data` record list, and inserts and
 * deletes then ask nameInfo to shift defined-name addresses. GetData returns cells one per call
 * and keeps multi-cell record state in the storage's cellReadCtrl, so a scan must begin with
 * isFirst set. Most methods first check that the book and its storage exist, and return -3 or an
 * empty result when either is missing.
 */
namespace JalvoRia.Xls
{
    using JalvoRia.ExcelCreator;
    using System;
    using System.Collections.Generic;
    using System.Text;

    internal partial class XlsSheetData : XlsDisposable
    {
        /// <summary>
        /// Rebuilds conditionalFormattings from scratch on every call by scanning the end list from
        /// the top. Each record with id 0x1b0 becomes one ConditionalFormatting, and the 0x1b1
        /// records that directly follow it become its rules, read through the same cursor. Because
        /// of that shared cursor, the outer scan never sees those rule records again.
        /// </summary>
        private void SetConditionalFormatting()
        {
            this.conditionalFormattings = new List<ConditionalFormatting>();
            short id = -1;
            short len = -1;
            byte[] buffer = null;
            // Top rewinds the end list, so the scan starts at the first record whatever earlier
            // reads left the cursor at.
            this.end.Top();
            while (this.end.Read(ref id, ref len, ref buffer) == 0)
            {
                if (id != 0x1b0)
                {
                    continue;
                }
                ConditionalFormatting item = new ConditionalFormatting();
                // The range is built from four 16-bit fields at offsets 8, 4, 10 and 6. Its sx and
                // sy are later passed to formula decoding as the base cell.
                item.cellPosition = new CellPosition(XlsBitConverter.ToInt16(buffer, 8), XlsBitConverter.ToInt16(buffer, 4), XlsBitConverter.ToInt16(buffer, 10), XlsBitConverter.ToInt16(buffer, 6));
                short ruleId = -1;
                short ruleLen = -1;
                byte[] buffer2 = null;
                // Priority restarts for each group, so the rules of one group are numbered 1, 2, 3
                // and so on in record order.
                int priority = 0;
                while (this.end.Read(ref ruleId, ref ruleLen, ref buffer2) == 0)
                {
                    if (ruleId == 0x1b1)
                    {
                        int offset;
                        int borderBits;
                        int fontOptions;
                        ConditionalFormattingRule rule = new ConditionalFormattingRule {
                            type = buffer2[0],
                            _operator = buffer2[1]
                        };
                        // The first formula's length is at offset 2 and the second's at offset 4.
                        // Both formulas sit at the very end of the record, with formula 2 last.
                        // Example: for a 100-byte record with lengths 10 and 6, formula 2 starts
                        // at 94 and formula 1 starts at 84.
                        short formula2Len = XlsBitConverter.ToInt16(buffer2, 4);
                        if (formula2Len != 0)
                        {
                            // The array has a second slot only when a second formula exists, so
                            // readers of rule.formula must check its length before using index 1.
                            rule.formula = new string[2];
                            rule.formula[1] = ParseFormula.FormulaToString(id, buffer2, buffer2.Length - formula2Len, formula2Len, this.xlsBookData, (int) item.cellPosition.sx, (int) item.cellPosition.sy);
                        }
                        else
                        {
                            rule.formula = new string[1];
                        }
                        short formula1Len = XlsBitConverter.ToInt16(buffer2, 2);
                        if (formula1Len != 0)
                        {
                            rule.formula[0] = ParseFormula.FormulaToString(id, buffer2, (buffer2.Length - formula2Len) - formula1Len, formula1Len, this.xlsBookData, (int) item.cellPosition.sx, (int) item.cellPosition.sy);
                        }
                        short bits = 0;
                        // The flag word at offset 8 tells which formatting blocks are present.
                        // When bit 0x200 is set, the number format index is read from offset 12.
                        short formatFlags = XlsBitConverter.ToInt16(buffer2, 8);
                        rule.dxf = new Formatting();
                        if ((formatFlags & 0x200) != 0)
                        {
                            rule.dxf.ifmt = XlsBitConverter.ToInt16(buffer2, 12);
                        }
                        // The optional blocks are found by walking backwards from the start of
                        // formula 1, subtracting each present block's size: 2 bytes for 0x4000, 4
                        // for 0x2000, 8 for 0x1000, 8 for 0x800 and 50 for 0x400. An absent block
                        // does not move the offset. Example: with formulas starting at 84 and bits
                        // 0x4000 and 0x2000 set, protection is read at 82 and the pattern at 78.
                        offset = (buffer2.Length - formula2Len) - formula1Len;
                        if ((formatFlags & 0x4000) != 0)
                        {
                            offset -= 2;
                            bits = XlsBitConverter.ToInt16(buffer2, offset);
                            rule.dxf.fLocked = (short) (bits & 1);
                            rule.dxf.fHidden = (short) ((bits >> 1) & 1);
                        }
                        if ((formatFlags & 0x2000) != 0)
                        {
                            offset -= 4;
                            bits = XlsBitConverter.ToInt16(buffer2, offset);
                            // The first pattern word gives fls from bits 10–15. The second word
                            // packs two 7-bit colour indexes: foreground in bits 0–6 and
                            // background in bits 7–13.
                            rule.dxf.fls = (short) ((bits >> 10) & 0x3f);
                            bits = XlsBitConverter.ToInt16(buffer2, offset + 2);
                            rule.dxf.icvFore = (short) (bits & 0x7f);
                            rule.dxf.icvBack = (short) ((bits >> 7) & 0x7f);
                            // When no pattern style is stored but either colour index is below
                            // 0x40, fls becomes 1, so a pattern with that colour is reported.
                            if ((rule.dxf.fls == 0) && ((rule.dxf.icvFore < 0x40) || (rule.dxf.icvBack < 0x40)))
                            {
                                rule.dxf.fls = 1;
                            }
                        }
                        if ((formatFlags & 0x1000) != 0)
                        {
                            offset -= 8;
                            bits = XlsBitConverter.ToInt16(buffer2, offset);
                            // The style word packs four 4-bit border styles: left in bits 0–3,
                            // right in 4–7, top in 8–11 and bottom in 12–15.
                            rule.dxf.dgTop = (short) ((bits >> 8) & 15);
                            rule.dxf.dgBottom = (short) ((bits >> 12) & 15);
                            rule.dxf.dgLeft = (short) (bits & 15);
                            rule.dxf.dgRight = (short) ((bits >> 4) & 15);
                            bits = XlsBitConverter.ToInt16(buffer2, offset + 2);
                            rule.dxf.icvLeft = (short) (bits & 0x7f);
                            rule.dxf.icvRight = (short) ((bits >> 7) & 0x7f);
                            rule.dxf.grbitDiag = (short) ((bits >> 14) & 3);
                            // The 32-bit word at offset+4 holds the top, bottom and diagonal
                            // colour indexes in bits 0–6, 7–13 and 14–20, and the diagonal style
                            // in bits 21–24.
                            borderBits = XlsBitConverter.ToInt32(buffer2, offset + 4);
                            rule.dxf.icvTop = (short) (borderBits & 0x7f);
                            rule.dxf.icvBottom = (short) ((borderBits >> 7) & 0x7f);
                            rule.dxf.icvDiag = (short) ((borderBits >> 14) & 0x7f);
                            rule.dxf.dgDiag = (short) ((borderBits >> 0x15) & 15);
                            // A side whose colour and style are both zero gets style -1, while a
                            // side with any non-zero value keeps what was read. Only the four
                            // sides are treated this way; the diagonal is left as read.
                            if ((rule.dxf.icvLeft == 0) && (rule.dxf.dgLeft == 0))
                            {
                                rule.dxf.dgLeft = -1;
                            }
                            if ((rule.dxf.icvRight == 0) && (rule.dxf.dgRight == 0))
                            {
                                rule.dxf.dgRight = -1;
                            }
                            if ((rule.dxf.icvTop == 0) && (rule.dxf.dgTop == 0))
                            {
                                rule.dxf.dgTop = -1;
                            }
                            if ((rule.dxf.icvBottom == 0) && (rule.dxf.dgBottom == 0))
                            {
                                rule.dxf.dgBottom = -1;
                            }
                        }
                        if ((formatFlags & 0x800) != 0)
                        {
                            offset -= 8;
                            bits = XlsBitConverter.ToInt16(buffer2, offset);
                            rule.dxf.alc = (short) (bits & 7);
                            // Horizontal alignment is the low 3 bits. When they equal 7, bit 7 is
                            // added on top, so the value can reach 8. Example: bits 0x87 give 7
                            // and then 8.
                            if (rule.dxf.alc == 7)
                            {
                                rule.dxf.alc += (short) ((bits >> 7) & 1);
                            }
                            rule.dxf.fWrap = (short) ((bits >> 3) & 1);
                            // Vertical alignment comes from bits 4–6 and text rotation from the
                            // high byte. The indent is the low 4 bits of the following word.
                            rule.dxf.alcV = (short) ((bits >> 4) & 7);
                            rule.dxf.trot = (short) ((bits >> 8) & 0xff);
                            bits = XlsBitConverter.ToInt16(buffer2, offset + 2);
                            rule.dxf.cIndent = (short) (bits & 15);
                        }
                        if ((formatFlags & 0x400) != 0)
                        {
                            offset -= 50;
                            // In the font block, the option bits at offset 0 give italic (bit 1)
                            // and strikeout (bit 7). The weight at +4 counts as bold only when it
                            // is exactly 700. Underline is at +8 and the colour index at +12.
                            fontOptions = XlsBitConverter.ToInt32(buffer2, offset);
                            rule.dxf.i = ((fontOptions & 2) == 0) ? 0 : 1;
                            rule.dxf.strike = ((fontOptions & 0x80) == 0) ? 0 : 1;
                            rule.dxf.b = (XlsBitConverter.ToInt16(buffer2, offset + 4) == 700) ? 1 : 0;
                            rule.dxf.u = XlsBitConverter.ToInt32(buffer2, offset + 8);
                            // Underline values of 0xff or more are stored as -1 instead.
                            if (rule.dxf.u >= 0xff)
                            {
                                rule.dxf.u = -1;
                            }
                            rule.dxf.indexed = XlsBitConverter.ToUInt32(buffer2, offset + 12);
                        }
                        rule.priority = ++priority;
                        item.cfRules.Add(rule);
                    }
                    // The inner loop stops after a record when the next node is missing or is not
                    // 0x1b1, so the outer Read resumes at that next record. A first record that is
                    // not 0x1b1 is still consumed here, without adding a rule.
                    if ((this.end.nextNode == null) || (this.end.nextNode.id != 0x1b1))
                    {
                        break;
                    }
                }
                // The group is added even when it ended up with no rules.
                this.conditionalFormattings.Add(item);
            }
        }

        /// <summary>
        /// Counts records with id 0x1b8 in the end list, doing a full scan on each call. It returns
        /// 0 in read mode or when storage is missing. The count matches the length of the cache
        /// built by SetHyperlink, because that method adds one entry per such record.
        /// </summary>
        internal int GetHyperlinkCount()
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return 0;
            }
            if (this.xlsBookData.isReadMode)
            {
                return 0;
            }
            int count = 0;
            short id = -1;
            short len = -1;
            byte[] buffer = null;
            this.end.Top();
            while (this.end.Read(ref id, ref len, ref buffer) == 0)
            {
                if (id == 0x1b8)
                {
                    count++;
                }
            }
            return count;
        }

        /// <summary>
        /// Returns the hyperlink at a zero-based position in record order, building the cache the
        /// first time it is needed. A null result means one of three things: storage is missing,
        /// the mode is read mode, or the index is at or past the count. It can also mean the record
        /// at that position was not decoded.
        /// </summary>
        internal Hyperlink GetHyperlink(int index)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return null;
            }
            if (this.xlsBookData.isReadMode)
            {
                return null;
            }
            // The cache is built once; every later call returns the same list.
            if (this.hyperlinks == null)
            {
                this.SetHyperlink();
            }
            if ((this.hyperlinks == null) || (this.hyperlinks.Count <= index))
            {
                return null;
            }
            return this.hyperlinks[index];
        }

        /// <summary>
        /// Rebuilds the hyperlinks list from the 0x1b8 records of the end list, in record order,
        /// decoding only the link text and the cell range.
        /// </summary>
        private void SetHyperlink()
        {
            this.hyperlinks = new List<Hyperlink>();
            short id = -1;
            short len = -1;
            byte[] buffer = null;
            this.end.Top();
            while (this.end.Read(ref id, ref len, ref buffer) == 0)
            {
                if (id != 0x1b8)
                {
                    continue;
                }
                // The entry stays null unless the flag word matches, and it is still added, so
                // positions in the list line up with GetHyperlinkCount.
                Hyperlink item = null;
                int offset = 28;
                // The 32-bit flag word at offset 28 must equal exactly 0x17 for the text to be
                // decoded. Any other value yields a null entry.
                int hlinkFlags = XlsBitConverter.ToInt32(buffer, offset);
                if (hlinkFlags == 0x17)
                {
                    try
                    {
                        item = new Hyperlink();
                        item.cellPosition = new CellPosition(XlsBitConverter.ToInt16(buffer, 4), XlsBitConverter.ToInt16(buffer, 0), XlsBitConverter.ToInt16(buffer, 6), XlsBitConverter.ToInt16(buffer, 2));
                        offset += 4;
                        // The first length, at offset 32, is a UTF-16 character count, doubled
                        // here into bytes. That many bytes plus DC_PAPERNAMES are skipped to reach
                        // the second length. Example: a count of 5 puts the second length at 36 +
                        // 10 + DC_PAPERNAMES.
                        int count = XlsBitConverter.ToInt32(buffer, offset) * 2;
                        offset += 4;
                        int index = (count + offset) + DC_PAPERNAMES;
                        // The second length has 0x30 subtracted and is then doubled into a byte
                        // count. The text starts 4 bytes after that length field and is decoded as
                        // UTF-16 little-endian.
                        count = (XlsBitConverter.ToInt32(buffer, index) - 0x30) * 2;
                        index += 4;
                        item.hyperlink = Encoding.Unicode.GetString(buffer, index, count);
                    }
                    catch
                    {
                        // Any exception while decoding, such as an offset past the buffer end,
                        // turns just this entry into null instead of stopping the scan.
                        item = null;
                    }
                }
                this.hyperlinks.Add(item);
            }
        }

        /// <summary>
        /// Returns the XF index that column-info data assigns to col. When editing, it reads the
        /// colWidth list; in read mode, it reads the raw sheet stream. It returns -1 when no record
        /// covers col and -3 when storage is missing.
        /// </summary>
        internal int GetColXfNo(int col)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            short id = -1;
            short len = -1;
            if (!this.xlsBookData.isReadMode)
            {
                byte[] buffer = null;
                COLINFO colinfo = new COLINFO();
                this.colWidth.Top();
                // Clearing both cursors after Top makes SortedRead start again from the first
                // record in sorted order.
                this.colWidth.prevNode = this.colWidth.nowNode = null;
                while (this.colWidth.SortedRead(ref id, ref len, ref buffer, 0) == 0)
                {
                    colinfo.SetBytes(buffer);
                    // Records arrive in column order, so the first one that ends at or after col
                    // decides the result. If that record starts after col, no later record can
                    // cover it. Example: with ranges 0–1 and 5–9 and col 3, range 0–1 is passed
                    // over and range 5–9 stops the loop, giving -1.
                    if (colinfo.colLast >= col)
                    {
                        if (colinfo.colFirst > col)
                        {
                            break;
                        }
                        if ((colinfo.colFirst <= col) && (colinfo.colLast >= col))
                        {
                            return colinfo.ixfe;
                        }
                    }
                }
                return -1;
            }
            // colOffset2 is reset to 0 and re-tagged whenever the current sheet differs from the
            // sheet it was tracked for.
            if (this.xlsBookData.colSheetNo2 != this.xlsBookData.currentSheetNo)
            {
                this.xlsBookData.colOffset2 = 0;
                this.xlsBookData.colSheetNo2 = (short) this.xlsBookData.currentSheetNo;
            }
            int startPos = this.xlsBookData.GetStartPos(this.xlsBookData.currentSheetNo);
            XlsStorage baseXlsStorage = this.xlsBookData.baseXlsStorage;
            // Read mode seeks to the current sheet's start and walks records in order, stopping at
            // id 10 or 0x208. Only records before those are searched.
            baseXlsStorage.Seek(startPos);
            while (baseXlsStorage.ReadRecord(ref id, ref len) == 0)
            {
                if ((id == 10) || (id == 0x208))
                {
                    break;
                }
                if (id == 0x7d)
                {
                    // In a 0x7d record, the first and last columns are at offsets 0 and 2 and the
                    // XF index is at offset 6.
                    int colFirst = XlsBitConverter.ToInt16(baseXlsStorage.buffer, 0);
                    int colLast = XlsBitConverter.ToInt16(baseXlsStorage.buffer, 2);
                    if ((col >= colFirst) && (col <= colLast))
                    {
                        return XlsBitConverter.ToInt16(baseXlsStorage.buffer, 6);
                    }
                }
                // Each record passed over adds its length plus the 4 header bytes to colOffset2.
                this.xlsBookData.colOffset2 += len + 4;
            }
            return -1;
        }

        /// <summary>
        /// Deletes count rows starting at sy by deleting row sy count times, then shifts
        /// defined-name addresses. It returns -32 for a bad range and -24 when a deletion fails.
        /// After a failure, deletions already made remain and names are not adjusted.
        /// </summary>
        internal int RowDelete(int sy, int count)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            // count must be at least 1, and sy + count may not exceed 0x10000. Example: sy 65535
            // with count 1 gives 65536 and passes, while count 2 gives 65537 and returns -32.
            if ((count < 1) || ((sy + count) > 0x10000))
            {
                return -32;
            }
            for (int i = 0; i < count; i++)
            {
                if (this.data.RowDelete(sy) != 0)
                {
                    return -24;
                }
            }
            // The deleted row count goes in the fifth argument. The other structural edits use
            // other slots: the fourth for column delete, the sixth for column insert and the
            // seventh for row insert.
            this.xlsBookData.nameInfo.ChangeAddress(this.xlsBookData.currentSheetNo, 0, sy, 0, count, 0, 0, this.data);
            return 0;
        }

        /// <summary>
        /// Clears rows sy through sy + count - 1, advancing one row at a time, under the same range
        /// rule as RowDelete. It stops with -20 at the first failure. Rows keep their addresses, so
        /// names are not adjusted.
        /// </summary>
        internal int RowClear(int sy, int count)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if ((count < 1) || ((sy + count) > 0x10000))
            {
                return -32;
            }
            for (int i = 0; i < count; i++)
            {
                if (this.data.RowClear(sy + i) != 0)
                {
                    return -20;
                }
            }
            return 0;
        }

        /// <summary>
        /// Inserts count rows at sy by inserting at sy repeatedly. It then moves sPoint, ePoint and
        /// the defined names down. On failure it returns -23 with no position or name update.
        /// </summary>
        internal int RowInsert(int sy, int count)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if ((count < 1) || ((sy + count) > 0x10000))
            {
                return -32;
            }
            for (int i = 0; i < count; i++)
            {
                if (this.data.RowInsert(sy) != 0)
                {
                    return -23;
                }
            }
            // sPoint and ePoint pack a cell as row * 0x100 + column, so adding count * 0x100 moves
            // the row down by count. Example: row 5, column 3 is 1283; inserting 2 rows at row 4
            // (1024 ≤ 1283) gives 1795, which is row 7, column 3.
            if (this.sPoint.value >= (sy * 0x100))
            {
                this.sPoint.value += count * 0x100;
            }
            if (this.ePoint.value >= (sy * 0x100))
            {
                this.ePoint.value += count * 0x100;
            }
            this.xlsBookData.nameInfo.ChangeAddress(this.xlsBookData.currentSheetNo, 0, sy, 0, 0, 0, count, this.data);
            return 0;
        }

        /// <summary>
        /// Copies row sy to row dy in the data list and returns -10 if that fails. No names are
        /// adjusted.
        /// </summary>
        internal int RowCopy(int sy, int dy)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.RowCopy(sy, dy) != 0)
            {
                return -10;
            }
            return 0;
        }

        /// <summary>
        /// Copies count rows, starting at sy on this sheet, to row dy of the sheet numbered
        /// sheetNo. It returns -6 when that sheet slot is null and -21 when the copy fails.
        /// </summary>
        internal int RowCopyEx(int sy, int count, int sheetNo, int dy)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            XlsSheetData sheetData = this.xlsBookData.xlsSheetData[sheetNo];
            if (sheetData == null)
            {
                return -6;
            }
            if (this.data.RowCopyEx(sy, count, sheetData.data, dy) != 0)
            {
                return -21;
            }
            return 0;
        }

        /// <summary>
        /// Calls RowCopy with -1 as the destination row, so its results are RowCopy's, -10
        /// included.
        /// </summary>
        internal int RowClip(int sy)
        {
            return this.RowCopy(sy, -1);
        }

        /// <summary>
        /// Pastes at row dy through the data list and returns -22 on failure.
        /// </summary>
        internal int RowPaste(int dy)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.RowPaste(dy) != 0)
            {
                return -22;
            }
            return 0;
        }

        /// <summary>
        /// Clears the dxCount by dyCount block whose corner is at sx, sy, and returns -20 on
        /// failure.
        /// </summary>
        internal int BlockClear(int sx, int sy, int dxCount, int dyCount)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            // MERGECELL.sx is set to 0xffff before the clear runs, so it changes even when the
            // clear then fails.
            this.MERGECELL.sx = 0xffff;
            if (this.data.BlockClear(sx, sy, dxCount, dyCount) != 0)
            {
                return -20;
            }
            return 0;
        }

        /// <summary>
        /// Copies the dxCount by dyCount block at sx, sy to dx, dy and returns -21 on failure.
        /// </summary>
        internal int BlockCopy(int sx, int sy, int dxCount, int dyCount, int dx, int dy)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.BlockCopy(sx, sy, dxCount, dyCount, dx, dy) != 0)
            {
                return -21;
            }
            return 0;
        }

        /// <summary>
        /// Calls BlockCopy with -1 for both destination coordinates, so its results are
        /// BlockCopy's.
        /// </summary>
        internal int BlockClip(int sx, int sy, int dxCount, int dyCount)
        {
            return this.BlockCopy(sx, sy, dxCount, dyCount, -1, -1);
        }

        /// <summary>
        /// Pastes with its corner at dx, dy, passing null as the third argument. Failure returns
        /// -21, whereas RowPaste and ColumnPaste return -22.
        /// </summary>
        internal int BlockPaste(int dx, int dy)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.BlockPaste(dx, dy, null) != 0)
            {
                return -21;
            }
            return 0;
        }

        /// <summary>
        /// Hands sx and count to the data list unchanged and returns -24 on failure. After a
        /// successful delete, the names are shifted using the fourth slot of ChangeAddress.
        /// </summary>
        internal int ColumnDelete(int sx, int count)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.ColumnDelete(sx, count) != 0)
            {
                return -24;
            }
            this.xlsBookData.nameInfo.ChangeAddress(this.xlsBookData.currentSheetNo, sx, 0, count, 0, 0, 0, this.data);
            return 0;
        }

        /// <summary>
        /// Clears count columns from sx and returns -20 on failure. Names are left unchanged.
        /// </summary>
        internal int ColumnClear(int sx, int count)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.ColumnClear(sx, count) != 0)
            {
                return -20;
            }
            return 0;
        }

        /// <summary>
        /// Inserts count columns at sx and returns -23 on failure. Names are shifted using the
        /// sixth slot of ChangeAddress. sPoint and ePoint are not changed here, unlike in
        /// RowInsert.
        /// </summary>
        internal int ColumnInsert(int sx, int count)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.ColumnInsert(sx, count) != 0)
            {
                return -23;
            }
            this.xlsBookData.nameInfo.ChangeAddress(this.xlsBookData.currentSheetNo, sx, 0, 0, 0, count, 0, this.data);
            return 0;
        }

        /// <summary>
        /// Copies column sx to dx and returns -21 on failure.
        /// </summary>
        internal int ColumnCopy(int sx, int dx)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.ColumnCopy(sx, dx) != 0)
            {
                return -21;
            }
            return 0;
        }

        /// <summary>
        /// Calls ColumnCopy with -1 as the destination column, so its results are ColumnCopy's.
        /// </summary>
        internal int ColumnClip(int sx)
        {
            return this.ColumnCopy(sx, -1);
        }

        /// <summary>
        /// Pastes at column dx and returns -22 on failure.
        /// </summary>
        internal int ColumnPaste(int dx)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.data.ColumnPaste(dx) != 0)
            {
                return -22;
            }
            return 0;
        }

        /// <summary>
        /// Returns the attribute number that CellDataGet reports for the cell. It is -1 if that
        /// call leaves the value untouched. The other outputs of CellDataGet are discarded.
        /// </summary>
        internal int GetCellAttrNo(int x, int y)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            short id = -1;
            short attrNo = -1;
            byte[] buffer = null;
            int index = -1;
            this.data.CellDataGet(x, y, ref id, ref buffer, ref attrNo, ref index);
            return attrNo;
        }

        /// <summary>
        /// Reads one cell and returns its type code, filling num, dbl, s, xfno and formulaString as
        /// applicable. Read mode asks the storage directly. Editing mode reads the data list and
        /// turns its string variants into type 4, with the text in s.
        /// </summary>
        internal int GetCellData(int x, int y, ref int num, ref double dbl, ref string s, ref short xfno, ref string formulaString)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            if (this.xlsBookData.isReadMode)
            {
                // Read mode first needs the row's offset in storage; a negative offset gives -7.
                int rowOffset = this.xlsBookData.GetRowOffset(y);
                if (rowOffset < 0)
                {
                    return -7;
                }
                int type = 0;
                int result = this.xlsBookData.baseXlsStorage.GetCellData(x, y, ref type, ref num, ref dbl, ref s, rowOffset);
                // A storage result of -3 is reported as -8 and any other non-zero result as -7, so
                // -3 from this method only ever means missing book or storage.
                if (result == -3)
                {
                    return -8;
                }
                if (result != 0)
                {
                    return -7;
                }
                return type;
            }
            byte[] buffer = null;
            int cellType = this.data.CellDataGetEx(x, y, ref num, ref dbl, ref buffer, ref xfno, ref formulaString, this.xlsBookData);
            // For type 4, the buffer holds a 32-bit shared-string index at offset 0. A null buffer
            // gives -1, with s already set to empty.
            if (cellType == 4)
            {
                s = "";
                if (buffer == null)
                {
                    return -1;
                }
                s = this.xlsBookData.baseXlsStorage.sharedString.GetString(XlsBitConverter.ToInt32(buffer, 0));
            }
            // Type 6 holds an inline string at offset 0 and is reported as type 4.
            if (cellType == 6)
            {
                s = "";
                if (buffer == null)
                {
                    return -1;
                }
                cellType = 4;
                s = XlsShared.GetUniString(buffer, 0, 1);
            }
            // Type 5 holds its string at offset 2 and is also reported as type 4.
            if (cellType == 5)
            {
                cellType = 4;
                s = XlsShared.GetUniString(buffer, 2, 1);
            }
            // A cell with no value type but with formula text is reported as type 4 with an empty
            // s, and the text stays in formulaString.
            if ((cellType == -1) && !string.IsNullOrEmpty(formulaString))
            {
                cellType = 4;
                s = "";
            }
            return cellType;
        }

        /// <summary>
        /// Returns the next cell of the sheet on each call, in the data list's sorted order. It
        /// returns true when a record was consumed and false once the list is exhausted. The type
        /// codes are 0 for blank, 1 for text and 2 for number. Records covering several cells are
        /// handed out one cell per call through cellReadCtrl. Outputs are written only as the
        /// returned cell needs, so s, dbl and formulaString can keep earlier values.
        /// </summary>
        internal bool GetData(ref int x, ref int y, ref int xfno, ref string s, ref int type, ref double dbl, ref int num, ref string formulaString, bool isFirst)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return false;
            }
            bool canConvertLong = false;
            CellReadCtrl cellReadCtrl = this.xlsBookData.baseXlsStorage.cellReadCtrl;
            // isFirst resets the cursor and any pending multi-cell run. Without it, the call
            // continues from where the previous call stopped.
            if (isFirst)
            {
                cellReadCtrl.Init();
                this.data.Top();
                this.xlsBookData.baseXlsStorage.isBlank = false;
            }
            // isBlank set to true marks a pending run from a 0xbd record, and each call returns
            // its next RK value. rkCount is advanced first, because entry 0 was returned by the
            // call that read the record.
            if ((cellReadCtrl.multiRKCount > 0) && this.xlsBookData.baseXlsStorage.isBlank)
            {
                cellReadCtrl.rkCount++;
                x = cellReadCtrl.sx++;
                y = cellReadCtrl.sy;
                xfno = cellReadCtrl.rkRec[cellReadCtrl.rkCount].ixfe;
                type = 2;
                cellReadCtrl.multiRKCount--;
                dbl = XlsStorage.RKToDouble(cellReadCtrl.rkRec[cellReadCtrl.rkCount].rk, ref canConvertLong);
                // Once the run is used up, readLength is cleared.
                if (cellReadCtrl.multiRKCount == 0)
                {
                    this.xlsBookData.baseXlsStorage.readLength = 0;
                }
                return true;
            }
            this.xlsBookData.baseXlsStorage.isBlank = false;
            // Any other pending run comes from a 0xbe record. Its XF indexes were copied into the
            // storage's xfno array, and each call returns the next blank cell.
            if (cellReadCtrl.multiRKCount > 0)
            {
                cellReadCtrl.rkCount++;
                x = cellReadCtrl.sx++;
                y = cellReadCtrl.sy;
                xfno = (int) this.xlsBookData.baseXlsStorage.xfno[cellReadCtrl.rkCount];
                type = 0;
                cellReadCtrl.multiRKCount--;
                if (cellReadCtrl.multiRKCount == 0)
                {
                    this.xlsBookData.baseXlsStorage.readLength = 0;
                }
                return true;
            }
            short wrecord = -1;
            short reclen = -1;
            byte[] buffer = null;
            while (this.data.SortedRead(ref wrecord, ref reclen, ref buffer, 0) == 0)
            {
                // Only the low byte of the id is compared, so ids that differ only in the high
                // byte reach the same case. For example, 0x203 and 3 both reach case 3, and 0x27e
                // reaches case 0x7e.
                switch (wrecord & 0xff)
                {
                    case 1:
                    {
                        BLANK blank = new BLANK(buffer);
                        x = blank.col;
                        y = blank.rw;
                        xfno = blank.ixfe;
                        type = 0;
                        return true;
                    }
                    case 4:
                    case 0xd6:
                    {
                        LABEL label = new LABEL(buffer);
                        x = label.col;
                        y = label.rw;
                        xfno = label.ixfe;
                        type = 1;
                        // s is set only when the label has characters; an empty label leaves s as
                        // it was.
                        if ((label.cch != 0) && (label.rgch != null))
                        {
                            s = XlsShared.GetUniString(label.rgch, 0, 1);
                        }
                        return true;
                    }
                    case 3:
                    {
                        NUMBER number = new NUMBER(buffer);
                        x = number.col;
                        y = number.rw;
                        xfno = number.ixfe;
                        type = 2;
                        dbl = number.num;
                        return true;
                    }
                    case 0xbe:
                    {
                        MULBLANK mulblank = new MULBLANK(buffer);
                        cellReadCtrl.rkCount = 0;
                        cellReadCtrl.sx = mulblank.colFirst;
                        cellReadCtrl.sy = mulblank.rw;
                        // The last column is the record's final 16-bit word. The run length is
                        // last − first + 1, capped by both array sizes. Example: first column 2
                        // and last column 6 give 5 cells.
                        cellReadCtrl.ex = XlsBitConverter.ToInt16(buffer, reclen - 2);
                        cellReadCtrl.multiRKCount = (cellReadCtrl.ex - cellReadCtrl.sx) + 1;
                        cellReadCtrl.multiRKCount = Math.Min(cellReadCtrl.multiRKCount, Math.Min(mulblank.rgixfe.Length, this.xlsBookData.baseXlsStorage.xfno.Length));
                        // An empty run returns true without setting x, y or type.
                        if (cellReadCtrl.multiRKCount < 1)
                        {
                            cellReadCtrl.multiRKCount = 0;
                            return true;
                        }
                        Array.Copy(mulblank.rgixfe, this.xlsBookData.baseXlsStorage.xfno, cellReadCtrl.multiRKCount);
                        x = cellReadCtrl.sx++;
                        y = cellReadCtrl.sy;
                        xfno = (int) this.xlsBookData.baseXlsStorage.xfno[cellReadCtrl.rkCount];
                        type = 0;
                        cellReadCtrl.multiRKCount--;
                        // readLength records the whole record size, including its 4-byte header.
                        this.xlsBookData.baseXlsStorage.readLength = reclen + 4;
                        return true;
                    }
                    case 0xbd:
                    {
                        RK rk = new RK(buffer);
                        cellReadCtrl.rkCount = 0;
                        cellReadCtrl.sx = rk.col;
                        cellReadCtrl.sy = rk.rw;
                        cellReadCtrl.ex = XlsBitConverter.ToInt16(buffer, reclen - 2);
                        cellReadCtrl.multiRKCount = (cellReadCtrl.ex - cellReadCtrl.sx) + 1;
                        // Each entry takes 6 bytes after the 4-byte row and column head, and the
                        // record ends with a 2-byte last column, so (length − 6) / 6 entries fit.
                        // Example: a length of 24 gives 3 entries, matching columns 2 to 4.
                        cellReadCtrl.multiRKCount = Math.Min(cellReadCtrl.multiRKCount, Math.Min((Math.Min((int) reclen, buffer.Length) - 6) / 6, cellReadCtrl.rkRec.Length));
                        if (cellReadCtrl.multiRKCount >= 1)
                        {
                            int index = cellReadCtrl.multiRKCount;
                            for (int i = 0; i < index; i++)
                            {
                                cellReadCtrl.rkRec[i] = new RKREC(buffer, 4 + (i * 6));
                            }
                            x = cellReadCtrl.sx++;
                            y = cellReadCtrl.sy;
                            xfno = cellReadCtrl.rkRec[cellReadCtrl.rkCount].ixfe;
                            type = 2;
                            cellReadCtrl.multiRKCount--;
                            canConvertLong = false;
                            dbl = XlsStorage.RKToDouble(cellReadCtrl.rkRec[cellReadCtrl.rkCount].rk, ref canConvertLong);
                            this.xlsBookData.baseXlsStorage.isBlank = true;
                            this.xlsBookData.baseXlsStorage.readLength = reclen + 4;
                            return true;
                        }
                        // With no entries to return, the call reports true and leaves the outputs
                        // as they were.
                        return true;
                    }
                    case 0xfd:
                    {
                        LABELSST labelsst = new LABELSST(buffer);
                        x = labelsst.col;
                        y = labelsst.rw;
                        xfno = labelsst.ixfe;
                        type = 1;
                        s = this.xlsBookData.baseXlsStorage.sharedString.GetString((int) labelsst.isst);
                        return true;
                    }
                    case 0x7e:
                    {
                        RK trk2 = new RK(buffer);
                        x = trk2.col;
                        y = trk2.rw;
                        xfno = trk2.rkrec.ixfe;
                        type = 2;
                        canConvertLong = false;
                        dbl = XlsStorage.RKToDouble(trk2.rkrec.rk, ref canConvertLong);
                        return true;
                    }
                    case 6:
                    {
                        // formulaString is decoded before the result is read, so it is set
                        // whatever the result type turns out to be.
                        formulaString = ParseFormula.FormulaToString(wrecord, buffer, this.xlsBookData);
                        FORMULA formula = new FORMULA(buffer);
                        x = formula.col;
                        y = formula.rw;
                        xfno = formula.ixfe;
                        // When the 16-bit word at offset 12 is -1, bytes 6 and 8 hold a result
                        // type and value instead of a stored number.
                        short exprMarker = XlsBitConverter.ToInt16(buffer, 12);
                        if (exprMarker == -1)
                        {
                            byte resultType = buffer[6];
                            byte resultValue = buffer[8];
                            // The current node's slen is used as the offset in buffer where a
                            // following record is looked for.
                            int nextRecordPos = this.data.nowNode.slen;
                            switch (resultType)
                            {
                                case 1:
                                    type = 1;
                                    if (resultValue == 0)
                                    {
                                        s = "FALSE";
                                    }
                                    else
                                    {
                                        s = "TRUE";
                                    }
                                    break;

                                case 2:
                                    type = 1;
                                    switch (((byte) resultValue))
                                    {
                                        case 7:
                                            s = "#DIV/0!";
                                            break;

                                        case 15:
                                            s = "#VALUE!";
                                            break;

                                        case 0x17:
                                            s = "#REF!";
                                            break;

                                        case 0x1d:
                                            s = "#NAME?";
                                            break;

                                        case 0x24:
                                            s = "#NUM!";
                                            break;

                                        case 0x2a:
                                            s = "#N/A";
                                            break;

                                        default:
                                            s = "#NULL!";
                                            break;
                                    }
                                    break;

                                case 3:
                                    type = 1;
                                    // Result type 3 gives text type with a null s.
                                    s = null;
                                    break;

                                default:
                                    // For other result types, when at least 6 bytes follow that
                                    // offset, records with id 0x221 or 0x236 are skipped by their
                                    // length plus 4. A 0x207 record found after them supplies the
                                    // text, read from its body 4 bytes past its header and decoded
                                    // using its grbit. If no such record is found, type and s are
                                    // left unchanged and the call still returns true.
                                    if (reclen >= (nextRecordPos + 6))
                                    {
                                        short nextId = XlsBitConverter.ToInt16(buffer, nextRecordPos);
                                        short nextLen = XlsBitConverter.ToInt16(buffer, nextRecordPos + 2);
                                        short skipped = 0;
                                        while ((nextId == 0x221) || (nextId == 0x236))
                                        {
                                            skipped = (short) (skipped + (nextLen + 4));
                                            // Skipping stops once it reaches the end of the
                                            // buffer.
                                            if (buffer.Length <= (nextRecordPos + skipped))
                                            {
                                                break;
                                            }
                                            nextId = XlsBitConverter.ToInt16(buffer, nextRecordPos + skipped);
                                            nextLen = XlsBitConverter.ToInt16(buffer, ((nextRecordPos + skipped)) + 2);
                                        }
                                        if (nextId == 0x207)
                                        {
                                            STRING stringRecord = new STRING(buffer, (nextRecordPos + skipped) + 4);
                                            type = 1;
                                            s = XlsShared.GetUniString(stringRecord.rgch, 0, stringRecord.grbit);
                                            return true;
                                        }
                                    }
                                    break;
                            }
                            return true;
                        }
                        // Otherwise the formula's stored number is returned as a numeric cell.
                        type = 2;
                        dbl = formula.num;
                        return true;
                    }
                    case 7:
                        // Case 7 sets only formulaString; the cell position and value outputs are
                        // not touched.
                        formulaString = ParseFormula.FormulaToString(wrecord, buffer, this.xlsBookData);
                        return true;

                    case 5:
                    {
                        BOOLERR boolerr = new BOOLERR(buffer);
                        x = boolerr.col;
                        y = boolerr.rw;
                        xfno = boolerr.ixfe;
                        type = 1;
                        // An fError of 0 means a boolean. Any other value makes bBoolErr an error
                        // code, mapped the same way as formula error results, with unknown codes
                        // becoming "#NULL!".
                        if (boolerr.fError == 0)
                        {
                            if (boolerr.bBoolErr == 0)
                            {
                                s = "FALSE";
                            }
                            else
                            {
                                s = "TRUE";
                            }
                            return true;
                        }
                        switch (boolerr.bBoolErr)
                        {
                            case 7:
                                s = "#DIV/0!";
                                break;

                            case 15:
                                s = "#VALUE!";
                                break;

                            case 0x17:
                                s = "#REF!";
                                break;

                            case 0x1d:
                                s = "#NAME?";
                                break;

                            case 0x24:
                                s = "#NUM!";
                                break;

                            case 0x2a:
                                s = "#N/A";
                                break;

                            default:
                                s = "#NULL!";
                                break;
                        }
                        return true;
                    }
                    default:
                        // Unhandled record types still consume the record and return true, with
                        // all outputs unchanged.
                        return true;
                }
            }
            // False is returned only after SortedRead finds no more records.
            return false;
        }

        /// <summary>
        /// Converts offset into a position within the current sheet's records and passes it,
        /// together with the sheet start, to the storage's GetReadBin. It returns -1 when there is
        /// no sheet list.
        /// </summary>
        internal int GetReadBin(ref int x, ref int y, ref int xfno, ref string s, ref int type, ref double dbl, ref int num, ref string formulaString, ref int offset)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            XLBOUNDSHEET sheetList = this.xlsBookData.baseXlsStorage.sheetList;
            if (sheetList == null)
            {
                return -1;
            }
            int maxSheet = this.xlsBookData.maxSheet;
            // Walks the linked sheet list to the current sheet. A negative offset stops the walk
            // at once, leaving sheetList at the sheet reached so far.
            for (int i = 0; i < maxSheet; i++)
            {
                if (offset < 0)
                {
                    break;
                }
                if (i == this.xlsBookData.currentSheetNo)
                {
                    // An offset below the sheet start is treated as relative. Example: with
                    // lbPlyPos 5000, an offset of 200 becomes 5200, while an offset of 6000 is
                    // left as is.
                    if (offset < sheetList.lbPlyPos)
                    {
                        offset += sheetList.lbPlyPos;
                    }
                    break;
                }
                sheetList = sheetList.next;
            }
            return this.xlsBookData.baseXlsStorage.GetReadBin(this.xlsBookData.currentSheetNo, ref x, ref y, ref xfno, ref s, ref type, ref dbl, ref num, ref formulaString, offset, sheetList.lbPlyPos);
        }

        /// <summary>
        /// Calls the full overload and discards the font number.
        /// </summary>
        internal int GetFontItem(int x, int y, ref string fontName, ref double fontPoint, ref int color, ref int style, ref int underLine)
        {
            int fontNo = -1;
            return this.GetFontItem(x, y, ref fontName, ref fontPoint, ref color, ref style, ref underLine, ref fontNo);
        }

        /// <summary>
        /// Fills the font details of the cell's XF entry. It returns 0 with nothing filled when the
        /// cell lies outside sPoint to ePoint, has no XF value, or has XF 15. It returns -1 when
        /// the XF has no font number, and otherwise the result of GetCellFont.
        /// </summary>
        internal int GetFontItem(int x, int y, ref string fontName, ref double fontPoint, ref int color, ref int style, ref int underLine, ref int fontNo)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            // The cell is packed in the same way as sPoint and ePoint, with x in the low 8 bits.
            // Example: x 3, y 2 gives 515.
            int cellPoint = (y << 8) | x;
            if (this.sPoint.value > cellPoint)
            {
                return 0;
            }
            if (this.ePoint.value < cellPoint)
            {
                return 0;
            }
            int offset = -1;
            int val = -1;
            byte[] xfAddr = this.GetXfAddr(x, y, ref offset);
            if ((xfAddr != null) && (offset != -1))
            {
                val = XlsBitConverter.ToInt16(xfAddr, offset);
            }
            // An XF value of 15 is handled the same as a missing one.
            if ((val < 0) || (val == 15))
            {
                return 0;
            }
            int fntNo = this.xlsBookData.GetCellFntNo((short) val);
            if (fntNo < 0)
            {
                return -1;
            }
            fontNo = fntNo;
            return this.xlsBookData.GetCellFont(fntNo, ref fontName, ref fontPoint, ref color, ref style, ref underLine);
        }

        /// <summary>
        /// Looks up a shared string by index, or returns null when the book or its storage is
        /// missing.
        /// </summary>
        internal string GetSharedString(int index)
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return null;
            }
            return this.xlsBookData.baseXlsStorage.sharedString.GetString(index);
        }

        /// <summary>
        /// Returns the shared-string table's stringCount cast to int.
        /// </summary>
        internal int GetSharedStringCount()
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            return (int)this.xlsBookData.baseXlsStorage.sharedString.stringCount;
        }

        /// <summary>
        /// Returns the number of entries in xlsVarName's list.
        /// </summary>
        internal int GetVarNameCount()
        {
            if ((this.xlsBookData == null) || (this.xlsBookData.baseXlsStorage == null))
            {
                return -3;
            }
            return this.xlsVarName.varNameList.Count;
        }

        /// <summary>
        /// Finds entries named varName one call at a time. Pass a negative index to start; each
        /// success stores the entry's position in index, so the next call continues from the entry
        /// after it. It returns -37 when no further match exists.
        /// </summary>
        internal int GetVarNameInfo(string varName, ref int x, ref int y, ref int xfno, ref int index)
        {
            int nowNo = index + 1;
            // A negative index starts a lookup: start sets nowNo to the first entry, and failure
            // returns -37. A non-negative index continues at index + 1.
            if ((index < 0) && !this.xlsVarName.start(varName, ref nowNo))
            {
                return -37;
            }
            if (nowNo >= this.xlsVarName.varNameList.Count)
            {
                return -37;
            }
            VarName name = (VarName) this.xlsVarName.varNameList[nowNo];
            if (name == null)
            {
                return -37;
            }
            // The comparison ignores case. A different name in the next slot ends the iteration
            // with -37, so only consecutive entries sharing the name are returned.
            if (string.Compare(name.str, varName, true) != 0)
            {
                return -37;
            }
            index = nowNo;
            x = name.sx;
            y = name.sy;
            xfno = name.ixfe;
            return 0;
        }
    }
}
