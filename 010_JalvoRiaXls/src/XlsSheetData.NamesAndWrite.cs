#region XlsFile / Version 10.0 / 2012.10
/*
 *    XlsSheetData class
 *          A class for storing and manipulating worksheet data.
 */
#endregion
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Drawing;
namespace JalvoRia.Xls {
    //==========================
    //   XlsSheetData Class
    //==========================
    internal partial class XlsSheetData : XlsDisposable {
        //=======================
        //   変数名の集計 / 外部参照用
        //=======================
        internal Int32 GetAllVarNames(ref string[] s, ref Int32[] x, ref Int32[] y) {
            // When no book or storage is open, the method returns the error code instead of a
            // count, so the result is either this code or the number of names copied.
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // count ends up equal to max, one per entry in varNameList, because each iteration
            // copies one name.
            Int32 count = 0;
            Int32 max = xlsVarName.varNameList.Count;
            // s is replaced, not grown, when it is null or shorter than the list, and because it
            // is passed by ref the caller receives the new array. x and y are never reallocated;
            // indexes beyond their length are skipped. Example: 5 names with a 3-element x fill
            // x[0..2] and leave sx of names 3 and 4 unreported.
            if (s == null || s.Length < max) {
                s = new string[max];
            }
            for (int i = 0; i < max; i++) {
                VarName vs = xlsVarName.varNameList[i];
                s[i] = vs.str;
                if (x != null && x.Length > i) {
                    x[i] = vs.sx;
                }
                if (y != null && y.Length > i) {
                    y[i] = vs.sy;
                }
                ++count;
            }
            return count;
        }
        //=========================
        //   NameArea()
        //      外部参照用の領域/名前取得用API。試行版
        //=========================
        internal Int32 GetNameArea(string cellName, // 判定する名前
                      bool isGlobalCheck,
            ref System.Drawing.Rectangle area) {   // 見つかったエリア
            // Every NAME record in the book's name list is scanned from the top. A record that
            // passes all filters overwrites area, so when several records match, the last one in
            // list order decides the result.
            bool isFound = false;
            XlsList xlsName = xlsBookData.name;
            Int16 code1 = -1;
            Int16 code2 = -1;
            byte[] buf = null;
            // Built-in names are matched by their one-byte code inside the record, not by text.
            // These two comparisons are case-sensitive, while an ordinary name is compared
            // ignoring case further down.
            bool isPrintArea = (string.Compare(cellName, "Print_Area", false) == 0);
            bool isPrintTitle = (string.Compare(cellName, "Print_Titles", false) == 0);
            // Top resets the read position of the list before Read hands back one record per call
            // as type, length and body.
            xlsName.Top();
            while (xlsName.Read(ref code1, ref code2, ref buf) == (int)XlsExcelErr.XEE_OK) {
                if (code1 != (int)BiffRecordType.NAME) {
                    continue;
                }
                if (buf == null) {
                    continue;
                }
                // code2 carries the record length, and capping it at the buffer length keeps every
                // index check below inside buf. A record under 16 bytes cannot hold the fixed
                // header plus the first name byte at offset 15.
                int recLen = Math.Min((int)code2, buf.Length);
                if (recLen < 16) {
                    continue;
                }
                // Byte 8 is the low byte of the sheet index. 0 marks a book-wide name and n marks
                // a name local to sheet n-1, so a local name is kept only when it belongs to the
                // current sheet.
                byte itab = buf[8];
                if (itab != 0 && itab - 1 != xlsBookData.currentSheetNo) {
                    continue;
                }
                // cch counts name characters, and bit 0 of the option byte at offset 14 says
                // whether each takes two bytes. The formula tokens start right after the name: cch
                // 10 compressed gives nextPos 25, and the same name in UTF-16 gives 35.
                byte cch = buf[3];
                int nextPos = 15 + ((buf[14] & 1) == 0 ? (int)cch : cch * 2);
                if (nextPos >= recLen) {
                    continue;
                }
                // cellStr is used only for the ordinary-name comparison; for Print_Area and
                // Print_Titles the code byte at offset 15 is tested instead.
                string cellStr = XlsShared.GetUniString(buf, 14, 1,
                    (buf[14] & 1) != 0 ? (int)cch * 2 : cch);
                if (isPrintArea) {
                    if (buf[15] != 0x06) {
                        continue;
                    }
                } else if (isPrintTitle) {
                    if (buf[15] != 0x07) {
                        continue;
                    }
                } else {
                    // 参照するセル名称が一致するかをみる
                    if (string.Compare(cellName, cellStr, true) != 0) {
                        continue;
                    }
                }
                // A leading 0x29 token carries a two-byte size and is stepped over so the
                // reference token behind it is examined. This overload reads only that first
                // reference of a record; the Rectangle[] overload walks all of them.
                if (buf[nextPos] == 0x29) {
                    nextPos += 3;
                }
                if (nextPos >= recLen) {
                    continue;
                }
                switch (buf[nextPos]) { // 常にPtgArea3dになるわけではない
                // A single-cell reference needs 7 bytes: token, two-byte XTI index, row, column.
                // Width and Height are set to -1 to mark that there is no end cell.
                case 0x3A:  // PtgRef3d
                    if (nextPos + 7 > recLen) {
                        continue;
                    }
                    // For a book-wide name the XTI index must resolve to the current sheet; local
                    // names were already filtered by itab.
                    if (itab == 0) {    // ブック全体で有効な名前ならば
                        int EXTNShIdx;
                        EXTNShIdx = XlsBitConverter.ToUInt16(buf, nextPos + 1);
                        if (!xlsBookData.nameInfo.CheckSheetNoFromIndex(EXTNShIdx, xlsBookData.currentSheetNo)) {
                            continue;
                        }
                    }
                    // The Rectangle is used as a pair of coordinates: Y holds the row and X the
                    // column.
                    area.Y = (int)XlsBitConverter.ToUInt16(buf, nextPos + 3);
                    area.X = (int)XlsBitConverter.ToUInt16(buf, nextPos + 5);
                    area.Width = -1;
                    area.Height = -1;
                    isFound = true;
                    // break leaves only the switch, so the while loop goes on and a later matching
                    // record can still replace area.
                    break;
                case 0x3B:  // PtgArea3d
                    // An area reference needs 11 bytes. Width and Height receive the last column
                    // and last row, not a size: rows 2..10 and columns 1..4 give X=1, Y=2,
                    // Width=4, Height=10.
                    if (nextPos + 11 > recLen) {
                        continue;
                    }
                    if (itab == 0) {    // ブック全体で有効な名前ならば
                        int EXTNShIdx;
                        EXTNShIdx = XlsBitConverter.ToUInt16(buf, nextPos + 1);
                        if (!xlsBookData.nameInfo.CheckSheetNoFromIndex(EXTNShIdx, xlsBookData.currentSheetNo)) {
                            continue;
                        }
                    }
                    area.Y = (int)XlsBitConverter.ToUInt16(buf, nextPos + 3);
                    area.Height = (int)XlsBitConverter.ToUInt16(buf, nextPos + 5);
                    area.X = (int)XlsBitConverter.ToUInt16(buf, nextPos + 7);
                    area.Width = (int)XlsBitConverter.ToUInt16(buf, nextPos + 9);
                    isFound = true;
                    break;
                // Any other token leaves area and isFound as they were, so the record is passed
                // over.
                default:
                    break;
                }
            }
            // XEE_OUTLIMITCELL reports that no usable reference was found, and area then keeps
            // whatever the caller passed in.
            if (!isFound) {
                return (int)XlsExcelErr.XEE_OUTLIMITCELL;
            }
            return (int)XlsExcelErr.XEE_OK;
        }
        //====================================
        //   NameArea()   / 複数矩形対応版：
        //   Print_Area を求める際に使用する。
        //====================================
        internal Rectangle[] GetNameArea(byte opt,          // 組込み名前のコード (Print_Area = 0x06)
                      bool isGlobalCheck
                      ) {
            // Unlike the string overload, this collects every reference of one built-in name in
            // the current sheet's scope and returns them in token order.
            bool isFound = false;

            XlsList xlsName = xlsBookData.name;
            Int16 code1 = -1;
            Int16 code2 = -1;
            byte[] buf = null;

            List<Rectangle> rectArea = new List<Rectangle>();
            Rectangle area = new Rectangle();

            xlsName.Top();
            while (xlsName.Read(ref code1, ref code2, ref buf) == (int)XlsExcelErr.XEE_OK) {
                if (code1 != (int)BiffRecordType.NAME) {
                    continue;
                }
                if (buf == null) {
                    continue;
                }
                int recLen = Math.Min((int)code2, buf.Length);
                if (recLen < 16) {
                    continue;
                }
                byte itab = buf[8];
                if(itab!=0 && itab-1!=xlsBookData.currentSheetNo) {
                    continue;
                }
                // The low option byte must equal exactly 0x20, so only records with that value and
                // no other low flag bits are examined. buf[15] then holds the built-in code rather
                // than a character.
                if (buf[0] != 0x20) {
                    continue;
                }
                if (buf[15] != opt) {     // Print_Area == 0x06
                    continue;
                }

                // Token reading starts at the fixed offset DC_PAPERNAMES rather than at one
                // computed from cch as in the string overload.
                int nextPos = DC_PAPERNAMES;
                if (nextPos >= recLen) {
                    continue;
                }
                if (buf[nextPos] == 0x29) {
                    nextPos += 3;
                }
                // Every branch advances nextPos, either past a token or straight to recLen, so
                // this loop always ends within the record.
                while (nextPos < recLen) {
                    switch (buf[nextPos]) { // 常にPtgArea3dになるわけではない
                    case 0x3A:  // PtgRef3d
                        // A truncated token ends the scan of this record by moving nextPos to
                        // recLen; references already added stay in the list.
                        if (nextPos + 7 > recLen) {
                            nextPos = recLen;
                            isFound = false;
                            break;
                        }
                        if (itab == 0) {    // ブック全体で有効な名前ならば
                            int EXTNShIdx;
                            EXTNShIdx = XlsBitConverter.ToUInt16(buf, nextPos + 1);
                            if (!xlsBookData.nameInfo.CheckSheetNoFromIndex(EXTNShIdx, xlsBookData.currentSheetNo)) {
                                // A reference to another sheet is skipped as a whole 7-byte token,
                                // and the scan continues with the next token.
                                nextPos += 7;
                                isFound = false;
                                break;
                            }
                        }

                        area.Y = (int)XlsBitConverter.ToUInt16(buf, nextPos + 3);
                        area.X = (int)XlsBitConverter.ToUInt16(buf, nextPos + 5);
                        area.Width = -1;
                        area.Height = -1;
                        nextPos += 7;
                        isFound = true;
                        break;
                    case 0x3B:  // PtgArea3d
                        // Same rule for an area token: 11 bytes are needed, a short record ends
                        // the scan, and an area of another sheet is skipped whole.
                        if (nextPos + 11 > recLen) {
                            nextPos = recLen;
                            isFound = false;
                            break;
                        }
                        if (itab == 0) {    // ブック全体で有効な名前ならば
                            int EXTNShIdx;
                            EXTNShIdx = XlsBitConverter.ToUInt16(buf, nextPos + 1);
                            if (!xlsBookData.nameInfo.CheckSheetNoFromIndex(EXTNShIdx, xlsBookData.currentSheetNo)) {
                                nextPos += 11;
                                isFound = false;
                                break;
                            }
                        }
                        area.Y = (int)XlsBitConverter.ToUInt16(buf, nextPos + 3);
                        area.Height = (int)XlsBitConverter.ToUInt16(buf, nextPos + 5);
                        area.X = (int)XlsBitConverter.ToUInt16(buf, nextPos + 7);
                        area.Width = (int)XlsBitConverter.ToUInt16(buf, nextPos + 9);
                        nextPos += 11;
                        isFound = true;
                        break;
                    default:
                        // Any other byte is stepped over one at a time, which also moves past
                        // tokens that carry no reference.
                        ++nextPos;
                        isFound = false;
                        break;
                    }
                    // isFound is reset by every branch, so only the token just read decides
                    // whether something is added.
                    if (isFound)
                    {
                        // Rectangle is a struct, so Add stores a copy and the next token can reuse
                        // the same variable.
                        rectArea.Add(area);
                    }
                }
            }
            // null, not an empty array, means nothing was found, so callers have to test for null.
            if (rectArea.Count == 0) {
                return null;
            }
            return rectArea.ToArray();
        }

        //====================================
        //   GetNameCount()
        //        名前数を取得する
        //====================================
        internal Int32 GetNameCount()
        {
            // The count comes from the parsed nameAreas collection used by the methods below, not
            // from a scan of NAME records.
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            return xlsBookData.nameInfo.nameAreas.Count;
        }
        //=======================
        //   GetAreaAddress()
        //      指定した名前が登録されているエリアを得る。
        //      別名が登録されている場合もあるので、プログラム生成の代表的エリアを求める場合は別の方法を使うこと（GetNameArea?)
        //      ※ 不特定アドレスに対しては、とりあえず、対応していない
        //=======================
        internal Rectangle[] GetAreaAddress(string name)
        {
            // This reads the nameAreas collection rather than raw records and returns one
            // rectangle per area of each matching name on the current sheet. A name with no such
            // area gives an empty array, not null.
            List<Rectangle> areas = new List<Rectangle>();
            // Here the built-in names are compared ignoring case while ordinary names must match
            // case exactly, the reverse of GetNameArea.
            bool isPrintArea = (string.Compare(name, "Print_Area", true) == 0);
            bool isPrintTitle = (string.Compare(name, "Print_Titles", true) == 0);
            for (int i = 0, max = xlsBookData.nameInfo.nameAreas.Count; i < max; i++) {
                NameArea na = xlsBookData.nameInfo.nameAreas[i];
                if (isPrintArea) {
                    // A record of 15 bytes or fewer passes this filter, so such a record matches
                    // any built-in name request.
                    if (na.recordLength > 15 && na.record[15] != 0x06) {
                        continue;
                    }
                } else if (isPrintTitle) {
                    if (na.recordLength > 15 && na.record[15] != 0x07) {
                        continue;
                    }
                } else {
                    if (string.Compare(name, na.name, false) != 0) {
                        continue;
                    }
                }
                for (int j = 0, len2 = na.oneAreaList.Count; j < len2; j++) {
                    OneArea oa = na.oneAreaList[j];
                    // 現在のシートの中で、その名前を使う必要がある
                    int idx = xlsBookData.nameInfo.IndexToSheetNo(oa.sheetNo);
                    // IndexToSheetNo turns the stored XTI index into a sheet number. When it
                    // yields a negative value, the stored number itself is taken as the sheet
                    // number.
                    if (idx < 0) {
                        idx = oa.sheetNo;
                    }
                    if (idx == xlsBookData.currentSheetNo) {
                        if (oa.nameType == 0x3C || oa.nameType == 0x3D) {
                            continue;    // エラー参照は対象外
                        }
                        // sx and sy are the first column and row. Only for area type 0x3B do ex
                        // and ey carry the last column and row into Width and Height; every other
                        // type reports -1 there. Example: an area from column 1 row 2 to column 4
                        // row 10 gives Rectangle(1, 2, 4, 10).
                        Int16 sx = 1;
                        ushort sy = 1;
                        Int32 width = -1;
                        Int32 height = -1;
                        sx = oa.sx;
                        sy = oa.sy;
                        if (oa.nameType == 0x3B) {
                            width = oa.ex;
                        }
                        if (oa.nameType == 0x3B) {
                            height = oa.ey;
                        }
                        Rectangle rect = new Rectangle(sx, sy, (int)width, (int)height);
                        areas.Add(rect);
                    }
                }
            }
            return areas.ToArray();
        }
        //=======================
        //   SetAreaAddress()
        //      指定した名前が登録されているエリアを新しいものに変更する。
        //      ※ 不特定アドレスに対しては、とりあえず、対応していない
        //=======================
        internal Int32 SetAreaAddress(string name, Rectangle oldArea, Rectangle newArea) {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // isReg records whether any entry with exactly this text (case-sensitive) exists.
            // Every such entry is processed, not only the first.
            bool isReg = false;
            for (int i = 0, max = xlsBookData.nameInfo.nameAreas.Count; i < max; i++) {
                NameArea na = xlsBookData.nameInfo.nameAreas[i];
                if (string.Compare(name, na.name, false) == 0) {
                    isReg = true;
                    // An oldArea of all -1 means there is no existing area to replace. SetOneArea
                    // is then given index -1 and the current sheet's XTI index instead of the
                    // position of an existing area.
                    if (oldArea.X == -1 && oldArea.Y == -1 && oldArea.Width == -1 && oldArea.Height == -1) {
                        na.SetOneArea(-1, (short)xlsBookData.nameInfo.SheetNoToIndex(xlsBookData.currentSheetNo),
                            (Int16)newArea.X, (Int16)newArea.Y, (Int16)newArea.Width, (Int16)newArea.Height);
                    } else {
                        // Otherwise every area on the current sheet equal to oldArea field for
                        // field is rewritten. X, Y, Width and Height are compared with sx, sy, ex
                        // and ey, so Width and Height mean last column and last row here as well.
                        for (int j = 0, len2 = na.oneAreaList.Count; j < len2; j++) {
                            OneArea oa = na.oneAreaList[j];
                            // 現在のシートの中で、その名前を使うか、不特定シートで、この名前を使っている
                            int idx = xlsBookData.nameInfo.IndexToSheetNo(oa.sheetNo);
                            if (idx < 0) {
                                idx = oa.sheetNo;
                            }
                            if (idx == xlsBookData.currentSheetNo) {
                                if (oldArea.X == oa.sx && oldArea.Y == oa.sy && oldArea.Width == oa.ex && oldArea.Height == oa.ey) {
                                    na.SetOneArea(j, (short)xlsBookData.nameInfo.SheetNoToIndex(xlsBookData.currentSheetNo),
                                    (Int16)newArea.X, (Int16)newArea.Y, (Int16)newArea.Width, (Int16)newArea.Height);
                                }
                            }
                        }
                    }
                }
            }
            // An unknown name is created with newArea through SetName. Afterwards nameInfo is
            // attached again to the book's NAME and XTI lists.
            if (!isReg) {
                SetName(newArea.X, newArea.Y, newArea.Width, newArea.Height,
                    0, name, -1, -1, -1, -1);
                xlsBookData.nameInfo.Attach(xlsBookData.name, xlsBookData.nameXTI);
            }
            // OK is returned even when oldArea matched no stored area, so the result does not tell
            // a replacement from a no-op.
            return (int)XlsExcelErr.XEE_OK;
        }

        //=======================
        //   DeleteAreaAddress()
        //      指定した名前が登録されているエリアを削除する。     
        //=======================
        internal Int32 DeleteAreaAddress(string name, Rectangle rect) {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int count = xlsBookData.nameInfo.nameAreas.Count;
            // Both loops run backwards so that removing an entry does not shift the indexes still
            // to be visited.
            for (int i = count - 1; i >= 0; --i) {
                NameArea na = xlsBookData.nameInfo.nameAreas[i];
                if (string.Compare(name, na.name, false) == 0) {
                    int len2 = na.oneAreaList.Count;
                    for (int j = len2 - 1; j >= 0; --j) {
                        OneArea oa = na.oneAreaList[j];
                        // 現在のシートの中で、その名前を使うか、不特定シートで、この名前を使っている
                        int idx = xlsBookData.nameInfo.IndexToSheetNo(oa.sheetNo);
                        if (idx < 0) {
                            idx = oa.sheetNo;
                        }
                        // rect must equal the stored area exactly, with Width and Height taken as
                        // last column and last row, as GetAreaAddress reports them for area
                        // references.
                        if (idx == xlsBookData.currentSheetNo) {
                            if (rect.X == oa.sx && rect.Y == oa.sy && rect.Width == oa.ex && rect.Height == oa.ey) {
                                // len2 is the area count taken before the inner loop. When the
                                // name had a single area the whole name entry is removed, rather
                                // than only its area.
                                if (len2 == 1) {
                                    xlsBookData.nameInfo.DeleteArea(i);
                                } else {
                                    na.DeleteOneArea(j);
                                }
                            }
                        }
                    }
                }
            }
            // OK is returned whether or not any area was removed.
            return (int)XlsExcelErr.XEE_OK;
        }

        //=======================
        //   DeleteName()
        //      指定した名前が登録されているエリアを削除する。     
        //=======================
        internal Int32 DeleteName(int sheetNo, string name) {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int count = xlsBookData.nameInfo.nameAreas.Count;
            // Iterating from the end keeps the remaining indexes valid after DeleteArea removes an
            // entry.
            for (int i = count - 1; i >= 0; --i) {
                NameArea na = xlsBookData.nameInfo.nameAreas[i];
                if (string.Compare(name, na.name, false) == 0) {
                    XLSF.NAME NAMERecord = null;
                    // sheetNo selects the scope. -2 removes every entry with this name, -1 only
                    // book-wide ones (itab 0), and any other value only names local to that sheet,
                    // whose itab holds the sheet number plus one. Example: sheetNo 2 deletes a
                    // name whose itab is 3.
                    switch (sheetNo) {
                    case -2:
                        xlsBookData.nameInfo.DeleteArea(i);
                        break;
                    case -1:
                        NAMERecord = new XLSF.NAME(na.record);
                        if (NAMERecord.itab != 0) {
                            // continue moves on to the next lower index, so local names with the
                            // same text survive a -1 call.
                            continue;
                        }
                        xlsBookData.nameInfo.DeleteArea(i);
                        break;
                    default:
                        NAMERecord = new XLSF.NAME(na.record);
                        if (NAMERecord.itab > 0 && sheetNo == NAMERecord.itab - 1) {
                            xlsBookData.nameInfo.DeleteArea(i);
                        }
                        break;
                    }
                }
            }
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   GetAllNames()
        //      このシートで意味のある名前を配列で返す
        //=======================
        internal string[] GetAllNames() {
            // Each name is returned at most once, and only if at least one of its areas lies on
            // the current sheet.
            List<string> list = new List<string>();
            int len = 0;
            if (xlsBookData.nameInfo.nameAreas != null) {
                len = xlsBookData.nameInfo.nameAreas.Count;
            }
            // A single NAME object is reused, and SetBytes reloads it from each entry's record.
            XLSF.NAME NAMERecord = new XLSF.NAME();
            for (int i = 0; i < len; i++) {
                NameArea na = xlsBookData.nameInfo.nameAreas[i];
                string displayName = na.name;
                NAMERecord.SetBytes(na.record);
                // The record is treated as built-in when cch is 1, the first rgch byte is zero and
                // the second byte is at most 0x0D; that second byte is read as the built-in code.
                if (NAMERecord.cch == 1 && NAMERecord.rgch[0] == 0x00 && NAMERecord.rgch[1] <= 0x0D) {
                    // Bit 0 of grbit marks the name hidden, and hidden built-ins are left out of
                    // the list.
                    if ((NAMERecord.grbit & 0x0001) == 0x0001) {
                        continue;
                    }
                    // Only codes 0x06 and 0x07 get a display text; other built-in codes keep
                    // na.name.
                    if (NAMERecord.rgch[1] == 0x06) {
                        displayName = "Print_Area";
                    }
                    if (NAMERecord.rgch[1] == 0x07) {
                        displayName = "Print_Titles";
                    }
                }
                for (int j = 0, len2 = na.oneAreaList.Count; j < len2; j++) {
                    OneArea oa = na.oneAreaList[j];
                    // 現在のシートの中で、その名前を使うか、不特定シートで、この名前を使っている
                    int idx = xlsBookData.nameInfo.IndexToSheetNo(oa.sheetNo);
                    if (idx < 0) {
                        idx = oa.sheetNo;
                    }
                    if (idx == xlsBookData.currentSheetNo) {
                        list.Add(displayName);
                        // break stops after the first area on this sheet, so further areas do not
                        // add the name again.
                        break;
                    }
                }
            }
            return list.ToArray();
        }
        //=======================
        //   SetAttr()
        //      ある一点のセルにCELLATTR属性を加える｡xfnoはXF属性の番号
        //===================
        internal Int32 SetAttr(Int32 x,			//カラム位置(a1=0,...)
                                   Int32 y,			//リコード位置(1=0,...)
                                   Int32 xfno) {		//属性用のXFリコード
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // A negative xfno selects XF number -xfno with merging switched off. Example: -20
            // applies XF 20 with isMerge false, while 20 applies it with isMerge true.
            bool isMerge = true;
            if (xfno < 0) {
                xfno = -xfno;
                isMerge = false;
            }
            CELLATTR cell = xlsBookData.GetXfPtr(xfno);
            // The result of SetXf is not checked here, and OK is returned.
            SetXf(x, y, cell, isMerge);
            return (int)XlsExcelErr.XEE_OK;
        }
        //================
        //   SetAttr()
        //      矩形エリアのセルにCELLATTR属性を加える｡xfnoはXF属性の番号
        //===================
        internal Int32 SetAttr(Int32 sx,			//カラム位置始め(a1=0,...)
                            Int32 sy,				//リコード位置始め(1=0,...)
                            Int32 ex,				//カラム位置終了(a1=0,...)
                            Int32 ey,				//リコード位置終了(1=0,...)
                            Int32 xfno)			//属性用のXFリコード
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // Same sign rule as the single-cell overload. sx..ex and sy..ey are passed to SetXfExt
            // as start and end positions, not as width and height.
            bool isMerge = true;
            if (xfno < 0) {
                xfno = -xfno;
                isMerge = false;
            }
            CELLATTR cell = xlsBookData.GetXfPtr(xfno);
            SetXfExt(sx, sy, ex, ey, cell, isMerge);
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   SetAttr()
        //      XLSF属性を拡張したCELLATTR属性にして、ある一点のセルにCELLATTR属性を加える。
        //===================
        internal Int32 SetAttr(Int32 x,			//カラム位置(a1=0,...)
                                   Int32 y,			//リコード位置(1=0,...)
                                   CELLATTR cellAttr) {		//属性用のCELLATTR
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // The CELLATTR overloads always pass true for merging; there is no sign convention to
            // switch it off.
            return SetXf(x, y, cellAttr, true);
        }
        //================
        //   SetAttr()
        //      XLSF属性を拡張したCELLATTR属性にして、矩形エリアのセルにCELLATTR属性を加える
        //===================
        internal Int32 SetAttr(Int32 sx,			//カラム位置始め(a1=0,...)
                            Int32 sy,				//リコード位置始め(1=0,...)
                            Int32 ex,				//カラム位置終了(a1=0,...)
                            Int32 ey,				//リコード位置終了(1=0,...)
                            CELLATTR cellAttr)	// 属性用CELLATTR
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            return SetXfExt(sx, sy, ex, ey, cellAttr, true);
        }
        //================
        //   SetAttr()
        //      ある変数の示す一点のセルにCELLATTR属性を加える｡xfnoはXF属性の番号
        //===================
        internal Int32 SetAttr(string varName,		// 変数名
                            Int32 x,					//カラム位置(a1=0,...)
                            Int32 y,					//リコード位置(1=0,...)
                            Int32 xfno)				//属性用のXFリコード
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // GetVarNameInfo yields one occurrence of varName per call. The first call must
            // succeed; the do-while then repeats for each further occurrence until a call no
            // longer returns OK.
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // x and y are offsets from the variable's position: a variable at column 2, row 5
                // with x 1 and y 0 targets column 3, row 5. A failed write returns at once,
                // leaving the occurrences before it written and isOverlay unchanged.
                if ((ret = SetAttr(sx + x, sy + y, xfno)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            // isOverlay is set only after every occurrence was handled. From then on WriteString
            // stores a blank instead of any text that XlsVarName.IsKeyword accepts.
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //================
        //   SetAttr()
        //      ある変数の示す矩形エリアのセルにCELLATTR属性を加える｡xfnoはXF属性の番号
        //===================
        internal Int32 SetAttr(string varName,		// 変数名
                            Int32 sx,				//カラム位置始め(a1=0,...)
                            Int32 sy,				//リコード位置始め(1=0,...)
                            Int32 ex,				//カラム位置終了(a1=0,...)
                            Int32 ey,				//リコード位置終了(1=0,...)
                            Int32 xfno)			//属性用のXFリコード
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx2 = -1, sy2 = -1, ex2 = -1, ey2 = - 1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx2, ref sy2, ref ex2, ref ey2)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // The target rectangle is shifted by the variable's start, giving columns
                // sx2+sx..sx2+ex and rows sy2+sy..sy2+ey. Example: a variable at (4,10) with sx 0,
                // sy 0, ex 2, ey 1 covers columns 4..6 and rows 10..11.
                if ((ret = SetAttr((Int32)(sx2 + sx), (Int32)(sy2 + sy), (Int32)(sx2 + ex), (Int32)(sy2 + ey), xfno)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx2, ref sy2, ref ex2, ref ey2) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   SetAttr()
        //      XLSF属性を拡張したCELLATTR属性にして、ある変数の示す一点のセルにCELLATTR属性を加える。
        //===================
        internal Int32 SetAttr(string varName,		// 変数名
                            Int32 x,				//カラム位置(a1=0,...)
                            Int32 y,				//リコード位置(1=0,...)
                            CELLATTR cellAttr)		//属性用のCELLATTR
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Same loop as the XF-number version, with the CELLATTR passed unchanged to every
                // occurrence.
                if ((ret = SetAttr(sx + x, sy + y, cellAttr)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //================
        //   SetAttr()
        //      XLSF属性を拡張したCELLATTR属性にして、ある変数の示す矩形エリアのセルにCELLATTR属性を加える
        //===================
        internal Int32 SetAttr(string varName,			// 変数名
                            Int32 sx,					//カラム位置始め(a1=0,...)
                            Int32 sy,					//リコード位置始め(1=0,...)
                            Int32 ex,					//カラム位置終了(a1=0,...)
                            Int32 ey,					//リコード位置終了(1=0,...)
                            CELLATTR cellAttr)		// 属性用の CELLATTR
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx2 = -1, sy2 = -1, ex2 = -1, ey2 = - 1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx2, ref sy2, ref ex2, ref ey2)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Each occurrence gets the same offset rectangle and the same CELLATTR; the first
                // failing write ends the method with its code.
                if ((ret = SetAttr((Int32)(sx2 + sx), (Int32)(sy2 + sy), (Int32)(sx2 + ex), (Int32)(sy2 + ey), cellAttr)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx2, ref sy2, ref ex2, ref ey2) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=============================
        //   GetAttr()
        //      属性情報を得る(一般的な情報）
        //=============================
        internal CELLATTR GetAttr(Int32 xfno) {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                // The result is an object, so a missing book is reported as null rather than as an
                // error code.
                return null;
            }
            Int32 total = 0;
            Int32 count = 0;
            bool isFound = false;

            // A negative xfno falls back to XF 15, the same number the write methods use as their
            // default.
            if (xfno < 0) {
                xfno = 15;
            }
            // レコードヘッダ用
            Int16 temp1 = -1;
            Int16 temp2 = -1;

            if (!xlsBookData.isReadMode) {
                // In write mode the XF list is turned into the cellAttrs cache once, on first use.
                // Because it is built only while empty, the cache reflects the XF list as it stood
                // at that call.
                if (xlsBookData.cellAttrs.Count == 0) {
                    XlsList xlsXf = xlsBookData.xf;
                    byte[] dummy = null;
                    xlsXf.Top();
                    while (xlsXf.Read(ref temp1, ref temp2, ref dummy) == (int)XlsExcelErr.XEE_OK) {
                        xlsBookData.cellAttrs.Add(SetXfToAttr(dummy));
                    }
                }
                // An xfno past the end of the cache gives null rather than an error.
                if (xfno < xlsBookData.cellAttrs.Count) {
                    return xlsBookData.cellAttrs[xfno];
                } else {
                    return null;
                }
            } else {
                //========================================
                // 読込みモード時はストリームから直接XFレコードを探す
                //========================================
                XlsStorage st = xlsBookData.baseXlsStorage;
                // In read mode the stream is scanned from its start, counting XF records until the
                // xfno-th one, so each call costs a pass over the records that precede it.
                st.Seek();
                // The loop runs while ReadHeader returns EOF_XLSREAD, and it also stops when a
                // record body cannot be read in full.
                while (st.ReadHeader(ref temp1, ref temp2) == (int)XlsFileErr.EOF_XLSREAD) {
                    if (st.ReadStream(xlsBookData.buffer, temp2) != temp2) {
                        break;
                    }
                    // When the stream is encrypted, non-XF bodies are decrypted in the shared
                    // buffer. The offset passed is the current position minus the body length,
                    // which is where the body started.
                    if (st.crypt.IsDecryptDone() && temp1 != (int)BiffRecordType.XF) {
                        st.crypt.BiffRecDecrypt((uint)(st.Seek(0, SeekOrigin.Current) - temp2), (ushort)temp1,
                            (ushort)temp2, xlsBookData.buffer);
                    }
                    if (temp1 != (int)BiffRecordType.XF) {
                        total += (temp2 + 0x004);
                    }
                    // Meeting EOF or a STYLE record ends the search with null, so an xfno beyond
                    // the last XF record before them finds nothing.
                    if (temp1 == (int)BiffRecordType.EOF || temp1 == (int)BiffRecordType.STYLE) {
                        isFound = false;
                        break;
                    }
                    if (temp1 == (int)BiffRecordType.XF) {
                        // count numbers XF records from 0, so xfno 0 returns the first XF met.
                        // Only the requested XF body is decrypted.
                        if (count == xfno) {
                            isFound = true;
                            if (st.crypt.IsDecryptDone()) {
                                st.crypt.BiffRecDecrypt((uint)(st.Seek(0, SeekOrigin.Current) - temp2), (ushort)temp1,
                                    (ushort)temp2, xlsBookData.buffer);
                            }
                            // SetXfToAttr reads from the shared book buffer, which the next stream
                            // read overwrites.
                            return SetXfToAttr(xlsBookData.buffer);
                        }
                        count++;
                    }
                }
                return null;
            }
        }

        //=======================
        //   WriteString()
        //      文字列セル書込み
        //      ★ 改行を含むときは、データ書式設定で折り返し設定を行っている
        //===================
        internal Int32 WriteString(Int32 x,			// カラム位置     (a1=0,...)
                                    Int32 y,		// リコード位置   (1=0,...)
                                    string s) {     // 書込みデータ
            // 15 is the default XF used by every short overload of the write methods.
            return WriteString(x, y, s, 15);
        }
        //=======================
        //   WriteString()
        //      文字列セル書込み
        //      ★ 改行を含むときは、データ書式設定で折り返し設定を行っている
        //===================
        internal Int32 WriteString(Int32 x,			//カラム位置		(a1=0,...)
                                    Int32 y,		// リコード位置    (1=0,...)
                                    string s,		// 書込みデータ
                                    Int32 xfno)     // XFの番号 default は 15
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // Rows are limited to 0..65535, the BIFF8 sheet height; the column is not checked
            // here.
            if (y >= 65536) {   // xls のセルのエリア制限
                return (int)XlsExcelErr.XEE_OUTLIMITCELL;
            }
            // 改行コードが含まれていれば、セルの折り返しをtrueにする
            if (s != null && s.Contains("\n")) {
                CELLATTR cell = new CELLATTR();
                cell.Initialize();  // 折り返し以外を初期値に初期化する
                cell.fWrap = 1;
                SetXf(x, y, cell, true);
            }
            // A negative xfno selects XF -xfno and passes 0 as the merge flag to RecordWrite.
            Int32 isMerge = 1;
            if (xfno < 0) {
                xfno = -xfno;
                isMerge = 0;
            }
            // A null string writes a BLANK record that carries only the XF, so the cell keeps its
            // format but holds no value.
            if (s == null) {
                XLSF.BLANK BLANKRecord = new XLSF.BLANK((ushort)y, (ushort)x, (Int16)xfno);
                return RecordWrite(x, y, (int)BiffRecordType.BLANK, XLSF.BLANK.MINSIZE, BLANKRecord.GetBytes(), isMerge, 0);
            }

            // Once isOverlay is set, text that IsKeyword accepts is replaced by a BLANK sorted
            // into the cell data. If the caller left the default XF 15, the XF already stored at
            // the cell is reused, so the cell keeps its look.
            if (xlsBookData.isOverlay && XlsVarName.IsKeyword(s)) {
                Int32 xadd = -1;
                byte[] pXf = GetXfAddr(x, y, ref xadd);
                if (pXf != null && xfno == 0x0F) {
                    xfno = XlsBitConverter.ToInt16(pXf, xadd);
                }
                XLSF.BLANK BLANKRecord = new XLSF.BLANK((ushort)y, (ushort)x, (Int16)xfno);
                // This path appends through data.SortedAppend directly, bypassing RecordWrite, and
                // ignores the merge flag.
                return data.SortedAppend((Int16)BiffRecordType.BLANK, (Int16)XLSF.BLANK.MINSIZE, BLANKRecord.GetBytes(), (ushort)y, (Int16)x, (Int16)x, 0, 0);
            }
            // 文字の先頭の ' は不要になる
            if (s.Length > 0 && s[0] == '\'') {
                s = s.Substring(1);
            }
            // The text goes into the shared string table first, and stringNo is then used as its
            // index in the LABELSST record, so these two steps must stay in this order.
            xlsBookData.baseXlsStorage.sharedString.WriteString(s);
            XLSF.LABELSST labelsstRecord = new XLSF.LABELSST((ushort)y, (ushort)x, (Int16)xfno, xlsBookData.baseXlsStorage.sharedString.stringNo);
            //ファイル出力
            return RecordWrite(x, y, (int)BiffRecordType.LABELSST, XLSF.LABELSST.MINSIZE, labelsstRecord.GetBytes(), isMerge, 0);
        }
        //=======================
        //   WriteString()
        //      変数を介した文字列セル書込み
        //      ★ 改行を含むときは、データ書式設定で折り返し設定を行っている
        //===================
        internal Int32 WriteString(string varName,	// 変数名
                                   Int32 x,			// カラム位置 (a1=0,...)
                                   Int32 y,			// リコード位置   (1=0,...)
                                   string s)		// 書込みデータ
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Each occurrence is written through the default-XF overload, so the keyword rule
                // of WriteString applies at every position.
                if ((ret = WriteString(sx + x, sy + y, s)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   WriteString()
        //      変数を介した文字列セル書込み
        //      ★ 改行を含むときは、データ書式設定で折り返し設定を行っている
        //===================
        internal Int32 WriteString(string varName,	// 変数名
                                    Int32 x,		//カラム位置		(a1=0,...)
                                    Int32 y,		// リコード位置   (1=0,...)
                                    string s,		// 書込みデータ
                                    Int32 xfno)     // XFの番号
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                if ((ret = WriteString(sx + x, sy + y, s, xfno)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   WriteNumber()
        //      整数セル書込み RK型｡数値が超えているときは、DOUBLE型に自動変換している＊
        //===================
        internal Int32 WriteNumber(Int32 x,			//カラム位置	(a1=0,...)
                                    Int32 y,		//リコード位置	(1=0,...)
                                    Int32 num) {	//書込みデータ
            // Delegates with XF 15, so the range check and RK encoding happen in the four-argument
            // overload.
            return WriteNumber(x, y, num, 15);
        }
        //=======================
        //   WriteNumber()
        //      整数セル書込み RK型｡数値が超えているときは、DOUBLE型に自動変換している＊
        //===================
        internal Int32 WriteNumber(Int32 x,			// カラム位置	(a1=0,...)
                                    Int32 y,		// リコード位置	(1=0,...)
                                    Int32 num,    // 書込みデータ
                                    Int32 xfno) // XF番号
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            if (y >= 65536) {   // xls のセルのエリア制限
                return (int)XlsExcelErr.XEE_OUTLIMITCELL;
            }
            Int32 isMerge = 1;
            if (xfno < 0) {
                xfno = -xfno;
                isMerge = 0;
            }
            // RK integers hold 30 signed bits, covering -536870912 (~0x1FFFFFFF) to 536870911
            // (0x1FFFFFFF). Any value outside that range is written by WriteDouble as a NUMBER
            // record.
            if (num > 0x1FFFFFFF || num < (~0x1FFFFFFF)) {
                return WriteDouble(x, y, (double)num, xfno);
            }
            // The value is shifted left by two with bit 1 set to mark an integer and bit 0 clear
            // for no division by 100. Example: 5 becomes 0x16 and -1 becomes 0xFFFFFFFE.
            XLSF.RK RKRecord = new XLSF.RK((ushort)y, (ushort)x, (Int16)xfno, (num << 2) | 2);
            return RecordWrite(x, y, (int)BiffRecordType.RK, XLSF.RK.MINSIZE, RKRecord.GetBytes(), isMerge, 0);
        }
        //=======================
        //   WriteNumber()
        //      変数を介した整数セル書込み RK型
        //      ∥数値が超えているときは、DOUBLE型に自動変換している
        //===================
        internal Int32 WriteNumber(string varName,	// 変数名
                                    Int32 x,		// カラム位置	(a1=0,...)
                                    Int32 y,        // リコード位置	(1=0,...)
                                    Int32 num) {    // 書込みデータ
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Each occurrence of the variable receives the same number at its own offset
                // position.
                if ((ret = WriteNumber(sx + x, sy + y, num)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   WriteNumber()
        //      変数を介した整数セル書込み RK型
        //      ∥数値が超えているときは、DOUBLE型に自動変換している
        //===================
        internal Int32 WriteNumber(string varName,	// 変数名
                                    Int32 x,		//カラム位置		(a1=0,...)
                                    Int32 y,		// リコード位置    (1=0,...)
                                    Int32 num,      // 書込みデータ
                                    Int32 xfno)     // XFの番号
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Same loop with the caller's XF number, whose sign rule is handled by the target
                // overload.
                if ((ret = WriteNumber(sx + x, sy + y, num, xfno)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   WriteDouble()
        //      実数セル書込み(ダブル型)する
        //===================
        internal Int32 WriteDouble(Int32 x,			// カラム位置	(a1=0,...)
                                    Int32 y,		// リコード位置	(1=0,...)
                                    double num)     // 書込みデータ
        {
            // Delegates with XF 15; the zero normalisation and the row check are done in the
            // four-argument overload.
            return WriteDouble(x, y, num, 15);
        }
        //=======================
        //   WriteDouble()
        //      実数セル書込み(ダブル型)する
        //===================
        internal Int32 WriteDouble(Int32 x,			//カラム位置	(a1=0,...)
                                    Int32 y,		//リコード位置	(1=0,...)
                                    double num,    //書込みデータ
                                    Int32 xfno) {  // XFの番号
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            if (y >= 65536) {   // xls のセルのエリア制限
                return (int)XlsExcelErr.XEE_OUTLIMITCELL;
            }
            Int32 isMerge = 1;
            // -0.0 == 0.0 holds, so both zeros enter this branch and are replaced by positive
            // zero.
            if (num == 0.0f) {		//これをつけないと、-0ができて、XLSで0xC00000になってしまう
                num = 0.0f;
            }
            if (xfno < 0) {
                xfno = -xfno;
                isMerge = 0;
            }
            // The NUMBER record stores the full 8-byte double, so no range check is needed as
            // there is for RK.
            XLSF.NUMBER NUMBERRecord = new XLSF.NUMBER((ushort)y, (ushort)x, (Int16)xfno, num);
            return RecordWrite(x, y, (int)BiffRecordType.NUMBER, XLSF.NUMBER.MINSIZE, NUMBERRecord.GetBytes(), isMerge, 0);
        }
        //=======================
        //   WriteDouble()
        //      変数を介した double 型数値セル書込み
        //===================
        internal Int32 WriteDouble(string varName,	// 変数名
                                    Int32 x,		//カラム位置		(a1=0,...)
                                    Int32 y,		// リコード位置    (1=0,...)
                                    double num)     // 書込みデータ
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Each occurrence gets the same value; the loop stops at the first failing write
                // or when no further occurrence is returned.
                if ((ret = WriteDouble(sx + x, sy + y, num)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   WriteDouble()
        //      変数を介した double 型数値セル書込み
        //===================
        internal Int32 WriteDouble(string varName,	// 変数名
                                    Int32 x,		//カラム位置		(a1=0,...)
                                    Int32 y,		// リコード位置    (1=0,...)
                                    double num,     // 書込みデータ
                                    Int32 xfno)     // XFの番号
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                if ((ret = WriteDouble(sx + x, sy + y, num, xfno)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
        //=======================
        //   WriteFormula()
        //      式書き込み(型＝式)
        //      式の書式はXLSFを参照
        //===================
        internal Int32 WriteFormula(Int32 x,		// カラム位置 (a1=0,...)
                                        Int32 y,	//リコード位置	(1=0,...)
                                        string s) { // シートに書かれている式
            // 0x0F is XF 15, and a null answer writes the formula without a cached result.
            return WriteFormula(x, y, s, 0x0F, null);
        }
        //=======================
        //   WriteFormula()
        //      式書き込み(型＝式)
        //      式の書式はXLSFを参照
        //===================
        internal Int32 WriteFormula(Int32 x,		//カラム位置	(a1=0,...)
                                        Int32 y,	//リコード位置	(1=0,...)
                                        string s,	// 書込みデータ
                                        Int32 xfno) // XFの番号
        {
            return WriteFormula(x, y, s, xfno, null);
        }
        //=======================
        //   WriteFormula()
        //      式書き込み(型＝式)
        //      式の書式はXLSFを参照
        //===================
        // fa 式の回答/ FormulaAnswer
        internal Int32 WriteFormula(Int32 x,		//カラム位置	(a1=0,...)
            Int32 y,	//リコード位置	(1=0,...)
            string s,	// 書込みデータ
            Int32 xfno, // XFの番号
            FormulaAnswer formulaAnswer) {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            // リミットを調査================================================
            if (y >= 65536) {   // xls のセルのエリア制限
                return (int)XlsExcelErr.XEE_OUTLIMITCELL;
            }
            Int32 isMerge = 1;
            if (xfno < 0) {
                xfno = -xfno;
                isMerge = 0;
            }
            // 外部参照があった場合
            int extSize = xlsBookData.nameXTI.dataCount;
            // sx and ex receive the first and last sheet for each XTI index. They are sized
            // maxSheet + 1 + extSize so the new indexes the parser adds have room.
            int[] sx = new int[xlsBookData.maxSheet + 1 + extSize];
            int[] ex = new int[xlsBookData.maxSheet + 1 + extSize];
            string[] sheetNames = null;     // 参照文字列の解析には必須
            // 参照シートがあるときはシート名の一覧を作る
            if (!string.IsNullOrEmpty(refSheets)) {
                sheetNames = new string[xlsBookData.maxSheet];
                for (int i = 0, max = xlsBookData.maxSheet; i < max; i++) {
                    if (xlsBookData.xlsSheetData[i].sheetName.grbit == 1) {
                        sheetNames[i] = Encoding.Unicode.GetString(xlsBookData.xlsSheetData[i].sheetName.rgb);
                    } else {
                        sheetNames[i] = Encoding.Default.GetString(xlsBookData.xlsSheetData[i].sheetName.rgb);
                    }
                }
            }
            ParseFormula parseFormula = new ParseFormula();
            // The parser writes its tokens straight into the shared buffer from byte 22, the size
            // of the fixed BIFF8 FORMULA fields, with 8224 as the record data limit. ret is later
            // increased by 22 to give the record length.
            Int32 ret = parseFormula.StringToFormula(s, xlsBookData.buffer, 22, 8224,
                refSheets, sheetNames, ref sx, ref ex, ref extSize, xlsBookData.nameXTI, refSheetTable);
            // -1 from the parser means the text could not be turned into tokens, and nothing is
            // written.
            if (ret == -1) return (int)XlsExcelErr.XEE_FORMULACELL;
            // 外部参照を登録する
            if (xlsBookData.nameXTI.dataCount < extSize) {
                int start = xlsBookData.nameXTI.dataCount;
                for (int i = start; i < extSize; i++) {
                    XLSF.XTI XTIRecord = new XLSF.XTI((ushort)0,
                        (ushort)sx[i], (ushort)ex[i]);
                    xlsBookData.nameXTI.Append((Int16)BiffRecordType.XTI, (Int16)XLSF.XTI.MINSIZE, XTIRecord.GetBytes());
                }
            }
            XLSF.FORMULA FORMULARecord = new XLSF.FORMULA();
            FORMULARecord.rw = (ushort)y;
            FORMULARecord.col = (ushort)x;
            FORMULARecord.ixfe = (Int16)xfno;
            FORMULARecord.num = 0.0;
            // 0x03 sets the always-calculate and calculate-on-load bits of a BIFF8 FORMULA record,
            // with 0 as the cached value.
            FORMULARecord.grbit = 0x03;     // 既存のオプション
            FORMULARecord.chn = 0;
            FORMULARecord.cce = (Int16)(parseFormula.formulaSize);
            FORMULARecord.rgce = new byte[parseFormula.formulaSize];
            // ParseFormulaの答えは緩衝部に直接記録する方式にした。2012/10
            Array.Copy(xlsBookData.buffer, 22, FORMULARecord.rgce, 0, parseFormula.formulaSize);
            ret += 22;  // そのあと、attachmentを追加するため
            if (formulaAnswer == null) {
                // Without an answer, the record is serialised from FORMULARecord with length ret
                // and no STRING record after it.
                return RecordWrite(x, y, (int)BiffRecordType.FORMULA, ret, FORMULARecord.GetBytes(), isMerge, 0);
            }
            // With an answer the option bits are cleared and num gets a non-numeric pattern. Bytes
            // 6 and 7 are 0xFFFF, byte 0 gives the result type (0 string, 1 boolean, 2 error) and
            // byte 2 the boolean or error value; a double result replaces the pattern with the
            // value itself.
            FORMULARecord.grbit = 0;
            byte[] SpFrag = new byte[8];
            SpFrag[6] = (byte)0xFF;
            SpFrag[7] = (byte)0xFF;
            FORMULARecord.num = BitConverter.ToDouble(SpFrag, 0);
            int atPos = 0;
            // 型判定
            switch (formulaAnswer.type) {
                case (int)XlsFormulaAnswerType.XFAT_DOUBLE:
                    FORMULARecord.num = formulaAnswer.num;
                    break;
                case (int)XlsFormulaAnswerType.XFAT_BOOLEAN:
                    SpFrag[0] = 0x01;
                    SpFrag[2] = (byte)(int)formulaAnswer.num;
                    FORMULARecord.num = BitConverter.ToDouble(SpFrag, 0);
                    break;
                case (int)XlsFormulaAnswerType.XFAT_ERROR:
                    SpFrag[0] = 0x02;
                    SpFrag[2] = (byte)(int)formulaAnswer.num;
                    FORMULARecord.num = BitConverter.ToDouble(SpFrag, 0);
                    break;
                case (int)XlsFormulaAnswerType.XFAT_STRING:
                    // len must lie within s, and the FORMULA data plus the STRING record must stay
                    // under 8224 bytes.
                    if (formulaAnswer.len < 0 || formulaAnswer.len > formulaAnswer.s.Length) {
                        return (int)XlsExcelErr.XEE_LONGINPUT;
                    }
                    if (ret + formulaAnswer.len + 6 >= 8224) {
                        return (int)XlsExcelErr.XEE_LONGINPUT;
                    }
                    // The STRING record is built in the buffer right after the FORMULA data: type,
                    // length sLen+3, two-byte cch, one option byte, then the characters. Example:
                    // ret 27 and a compressed 3-character answer put the type at 27, the length 6
                    // at 29, cch at 31, the option byte at 33 and the text at 34..36, leaving
                    // atPos at 37.
                    atPos = ret;
                    BiffString tString = new BiffString();
                    byte[] tBytes = XlsShared.SetString(formulaAnswer.s, ref tString);
                    // BIFF制御バイトから。文字列レコードであることを示す
                    Array.Copy(BitConverter.GetBytes((Int16)BiffRecordType.STRING), 0, xlsBookData.buffer, atPos, 2);
                    atPos += 2;     // 文字数2バイト
                    // For a UTF-16 string the byte count is cch*2; otherwise formulaAnswer.len
                    // bytes of the converted text are copied.
                    Int32 sLen = (int)((tString.grbit == 1) ? tString.cch * 2 : formulaAnswer.len);
                    Array.Copy(BitConverter.GetBytes((Int16)(sLen + 3)), 0, xlsBookData.buffer, atPos, 2);
                    atPos += 2;     // BiffString cch 2バイト
                    Array.Copy(BitConverter.GetBytes((Int16)tString.cch), 0, xlsBookData.buffer, atPos, 2);
                    atPos += 2;     // BiffString grbit 2バイト
                    // Two bytes are written but atPos moves by one, so the second byte is
                    // overwritten by the character data.
                    Array.Copy(BitConverter.GetBytes((Int16)tString.grbit), 0, xlsBookData.buffer, atPos, 2);
                    atPos += 1;     // BiffString cod 1バイト
                    Array.Copy(tBytes, 0, xlsBookData.buffer, atPos, (int)sLen);
                    atPos += sLen;  // データ
                    break;
                default:
                    // そんな事はありえない
                    return (int)XlsExcelErr.XEE_UNKNOWFORMULATYPE;
            }
            byte[] ba = FORMULARecord.GetBytes();
            // The FORMULA bytes are copied over the start of the buffer, ahead of any STRING
            // record. rgce came from this same region, so the token bytes written back are the
            // same.
            Array.Copy(ba, xlsBookData.buffer, ba.Length);
            // RecordWrite gets the record length ret, the whole buffer and atPos, which is 0
            // unless a STRING record follows the formula.
            return RecordWrite(x, y, (int)BiffRecordType.FORMULA, ret, xlsBookData.buffer, isMerge, atPos);
        }
        //=======================
        //   WriteFormula()
        //      変数を介した 式書き込み(型＝式)
        //      式の書式はXLSFを参照
        //===================
        internal Int32 WriteFormula(string varName,	// 変数名
                                    Int32 x,		//カラム位置		(a1=0,...)
                                    Int32 y,		// リコード位置    (1=0,...)
                                    string s)		// 書込みデータ
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Each occurrence gets the formula with XF 0x0F and no cached answer.
                if ((ret = WriteFormula(sx + x, sy + y, s, 0x0F, null)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;

        }
        //=======================
        //   WriteFormula()
        //      変数を介した 式書き込み(型＝式)
        //      式の書式はXLSFを参照
        //===================
        internal Int32 WriteFormula(string varName,	// 変数名
                                    Int32 x,		//カラム位置		(a1=0,...)
                                    Int32 y,		//リコード位置    (1=0,...)
                                    string s,		// 書込みデータ
                                    Int32 xfno)     // XFの番号
        {
            if (xlsBookData == null || xlsBookData.baseXlsStorage == null) {
                return (int)XlsExcelErr.XEE_NOTOPENFILE;
            }
            int sx = -1, sy = -1, ex = -1, ey = -1;
            Int32 ret;
            if ((ret = GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey)) != (int)XlsExcelErr.XEE_OK) {
                return ret;
            }
            do {
                // Same loop with the caller's XF number. A parse error at any occurrence ends the
                // method with XEE_FORMULACELL, and isOverlay is left unchanged.
                if ((ret = WriteFormula(sx + x, sy + y, s, xfno, null)) != (int)XlsExcelErr.XEE_OK) {
                    return ret;
                }
            } while (GetVarNameInfo(varName, ref sx, ref sy, ref ex, ref ey) == (int)XlsExcelErr.XEE_OK);
            xlsBookData.isOverlay = true;
            return (int)XlsExcelErr.XEE_OK;
        }
    } // class XlsSheetData
}//namespace
