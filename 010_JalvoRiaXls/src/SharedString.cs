/*
 * Builds and reads the shared-string table. On load, BlockAreaCopy stores raw chunks and takes the
 * counts from the first one, and SetSharedString decodes them into orgSharedStrings. On write,
 * WriteString deduplicates through sst2 and packs each new string into blockBuffer, and Flush
 * moves filled blocks into sharedStrings. sst records the start of every sstBucketSize-th new
 * string; Create_sst turns these records into an index table, and Set_sst reads one back. Close
 * stores the final counts, and GetString serves lookups either from decoded strings or by
 * rescanning chunks.
 */
using System;
using System.Text;

namespace JalvoRia.Xls
{
    class SharedString : XlsDisposable
    {
        // バッファの上限
        private const int _MAX_BUFFER = 8208 + 16;

        // セルの数
        internal uint cellCount = 0;
        // 文字列出現数
        internal uint stringCount = 0;
        // 文字列番号 ... セット時に利用
        internal uint stringNo = 0;
        // 既に用意されている文字列の数
        internal uint orgStringCount = 0;

        // 共有文字列一時領域
        internal XlsList sharedStrings = new XlsList();
        // メモリ上で参照する共有文字列情報
        internal XlsList memorySharedStrings = new XlsList();

        // ブロック数
        internal short sstBucketSize = 8;
        /// <summary>
        /// Position records for every sstBucketSize-th newly written string, or records loaded by
        /// Set_sst; Create_sst reads them.
        /// </summary>
        internal SST sst = new SST();
        /// <summary>
        /// Deduplication map for strings written through WriteString; the constructor seeds it so
        /// that real strings never get number 0.
        /// </summary>
        internal SST sst2 = new SST();
        /// <summary>
        /// Decoded loaded strings as UTF-16LE bytes. BlockAreaCopy allocates the array only when
        /// the loaded count is positive, and SetSharedString fills it.
        /// </summary>
        internal BiffString[] orgSharedStrings = null;

        /// <summary>
        /// The block being assembled before Flush stores it as one chunk; it is _MAX_BUFFER bytes
        /// long.
        /// </summary>
        internal byte[] blockBuffer = null;
        internal int blockPos = 0;
        /// <summary>
        /// Running total of flushed bytes plus 4 per Flush call; WriteString stores it as the block
        /// start in position records.
        /// </summary>
        internal uint absPos = 0;
        
        /// <summary>
        /// The first WriteString clears this, so the 8-byte count placeholder is reserved at most
        /// once.
        /// </summary>
        internal bool isHeader = true;
        /// <summary>
        /// Set whenever a new string is written; it tells GetStringInternal to rebuild
        /// memorySharedStrings before scanning.
        /// </summary>
        internal bool isMemorySharedStringChange = true;
        
        public SharedString()
        {
            // A fixed control-character string takes number 0 in sst2. As a result, SetString
            // returns at least 1 for any string written before, and WriteString can treat result >
            // 0 as a repeat.
            string s = new string(new char[]{ (char)1, (char)2, (char)3, (char)4, (char)5 });
            sst2.SetString(s);
            blockBuffer = new byte[_MAX_BUFFER];
        }
        protected override void Dispose(bool disposing)
        {
            if (!disposed)
            {
                if (disposing)
                {
                    sharedStrings.Dispose();
                    memorySharedStrings.Dispose();
                    sst.Dispose();
                    sst2.Dispose();
                }
                disposed = true;
            }
        }
        // 共有文字列一時領域追加
        internal bool AppendArea(byte[] data, short len)
        {
            // The first chunk stored gets id 252 and every later one gets 60; a non-zero return
            // from Append means failure.
            short id = (sharedStrings.dataCount == 0) ? (short)252 : (short)60;
            if (sharedStrings.Append(id, len, data) != 0)
            {
                return false;
            }
            return true;
        }
        // 共有文字列コピー
        internal bool BlockAreaCopy(byte[] data, short len)
        {
            // Uses the same id choice as AppendArea. Chunks must arrive in file order, because the
            // first one is parsed as the header.
            short id = (sharedStrings.dataCount == 0) ? (short)252 : (short)60;
            if (sharedStrings.Append(id, len, data) != 0)
            {
                return false;
            }

            if (id == 252)
            {
                sharedStrings.Top();

                // SST(cst,cuniqueStrings) Header更新
                byte[] header = null;
                // The first 8 bytes of the first chunk hold two 4-byte counts: cellCount first,
                // then stringCount.
                sharedStrings.Read(ref id, ref len, ref header);

                // SST
                cellCount = XlsBitConverter.ToUInt32(header, 0);
                // 固有文字列
                stringCount = XlsBitConverter.ToUInt32(header, 4);
                // orgStringCount marks where loaded strings end; strings written later are
                // numbered from it.
                orgStringCount = stringCount;

                if (orgStringCount > 0)
                {
                    // The array stays null for an empty table. Both GetString and SetSharedString
                    // check orgStringCount first, so they never touch it in that case.
                    orgSharedStrings = new BiffString[orgStringCount];
                }
            }
            return true;
        }

        /// <summary>
        /// 文字列を書きこみます
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        internal int WriteString(string s)
        {
            // Before anything is stored or written, the first 8 bytes of the block are zeroed as a
            // placeholder for the two counts that Close fills in.
            if (isHeader && sharedStrings.dataCount == 0)
            {
                // SST(cst,cuniqueStrings) ダミー領域
                int i = 0;
                for (; i < 8; i++)
                {
                    blockBuffer[i] = 0;
                }
                blockPos = i;
            }
            isHeader = false;
            int result = sst2.SetString(s);
            // A repeat adds no bytes; stringNo becomes orgStringCount + result - 1. For example,
            // with 10 loaded strings the third new string was numbered 12 when written, and a
            // repeat of it returns result 3, so 10 + 3 - 1 = 12 again.
            if (result > 0)
            {
                stringNo = (uint)(orgStringCount + result - 1L);
                return 0;
            }

            this.isMemorySharedStringChange = true;
            
            // A new string starts in a fresh block once more than 8208 bytes are used, so its 3
            // header bytes still fit below _MAX_BUFFER (8224).
            if (blockPos > 8208)
            {
                Flush();
            }

            // Every sstBucketSize-th new string (the 1st, 9th and 17th with the default of 8)
            // records where it starts: ib is the block's start position and cb the offset inside
            // the block.
            if (cellCount == 0 || (cellCount % sstBucketSize) == 0)
            {
                ISSTINF tempIsstinf = new ISSTINF();
                tempIsstinf.ib = absPos;
                tempIsstinf.cb = (Int16)blockPos;

                // カウントしない
                sst.SetISSTINF(AppendMode.Append, tempIsstinf);
            }

            var biffString = new BiffString();
            // XlsShared.SetString returns the encoded character bytes and fills cch and grbit in
            // biffString.
            byte[] xlsString = XlsShared.SetString(s, ref biffString);
            {
                // 文字数
                byte[] tempData = BitConverter.GetBytes(biffString.cch);
                tempData.CopyTo(blockBuffer, blockPos);
                blockPos += 2;
            }
            {
                short grbit = (short)biffString.grbit;
                byte[] tempData = BitConverter.GetBytes(grbit);
                tempData.CopyTo(blockBuffer, blockPos);
                // Only the low byte of grbit is kept: blockPos advances by one, so the next write
                // overwrites the second byte.
                blockPos++;
            }
            {
                // 文字列 ... 文字数 * sizeof(byte/ushort)
                int all = xlsString.Length;
                int index = 0;
                while (all > 0)
                {
                    int length = all;
                    // Copies as much as fits before _MAX_BUFFER.
                    if ((blockPos + length) > _MAX_BUFFER)
                    {
                        length = _MAX_BUFFER - blockPos;
                    }
                    if ((biffString.grbit & 1) != 0)
                    {
                        // For 2-byte characters the amount is rounded down to an even number so
                        // that no character is split between blocks; for example, 7 free bytes
                        // become 6.
                        length &= 0x000FFFFE;
                    }

                    Array.Copy(xlsString, index, blockBuffer, blockPos, length);
                    index += length;

                    blockPos += length;
                    all -= length;
                    if (all > 0)
                    {
                        // When bytes remain, the full block is flushed and the next block begins
                        // with one byte holding bit 0 of grbit, which tells the reader the
                        // character width again. For example, with 4 free bytes and a 10-byte
                        // string, 4 bytes are copied, the block is flushed, that flag byte is
                        // written, and the other 6 follow.
                        Flush();
                        blockBuffer[blockPos++] = (byte)(biffString.grbit & 1);
                    }
                }
            }

            // New strings are numbered in writing order after any loaded ones. cellCount rises
            // only for new strings, and that is the count the bucket test above uses.
            stringNo = stringCount++;

            cellCount++;

            // Always returns 0; the caller reads the string's number from stringNo.
            return 0;
        }
        // 共通文字列を追加する
        // blockBufferにセットしている、全てのデータを共有文字列一時領域に追加
        internal bool Flush()
        {

            int length = blockPos;
            // absPos also gains 4 bytes on every call, so each position saved in a record includes
            // 4 bytes per earlier flush.
            absPos += (uint)(blockPos + 4);
            blockPos = 0;

            // An empty buffer adds nothing unless nothing has been stored yet. In that case an
            // 8-byte zero chunk is stored so the table still has its count header.
            if (length == 0)
            {
                if (sharedStrings.dataCount != 0)
                {
                    return true;
                }
                return AppendArea(new byte[8], 8);
            }

            // length is at most _MAX_BUFFER (8224), so the Int16 cast keeps it positive.
            return AppendArea(blockBuffer, (Int16)length);
        }


        // 共有文字列一時領域を閉じる
        internal void Close()
        {
            // Flushes first so that the first chunk is stored even if it was still in blockBuffer.
            Flush();

            // With fewer than 8 stored bytes there is no count header to update.
            if (sharedStrings.dataSize >= 8)
            {
            short id = 0;
            Int16 len = 0;
            byte[] data = null;
            sharedStrings.Top();
            sharedStrings.Read(ref id, ref len, ref data);

            // The final counts go into the array read back for the first chunk, over the 8 bytes
            // that WriteString or Flush zeroed.
            byte[] convData = BitConverter.GetBytes(cellCount);
            convData.CopyTo(data, 0);

            convData = BitConverter.GetBytes(stringCount);
            convData.CopyTo(data, 4);
            }
        }

        // 未加工の共有文字列を加工して格納
        internal int SetSharedString()
        {
            // RAW情報取得
            short id = 0;
            byte[] rawSharedStrings = null;	// SST raw, string layout only
            sharedStrings.Top();

            // index is the read offset in the current chunk and xlsEOF is that chunk's length.
            // Starting both at 0 makes the first pass read the first chunk.
            int index = 0;
            short xlsEOF = 0;

            short len;
            int i = 0;
            // Decodes every loaded string in order into orgSharedStrings. Return codes: 0 on
            // success, -1 when a chunk cannot be read, -2 when a chunk ends inside a fixed field,
            // -3 for a negative length or 2-byte data overrunning the buffer, -12 when a
            // continuation chunk fails, and -13 when skipping trailing data fails.
            for (; i < orgStringCount; i++)
            {
                if (index >= xlsEOF)
                {
                    if (sharedStrings.Read(ref id, ref xlsEOF, ref rawSharedStrings) != 0)
                    {
                        return -1;
                    }
                    // Only the first chunk starts with the 8-byte count header.
                    index = (i == 0) ? 8 : 0;
                }
                // 文字列長の領域(2 byte)が足りない場合はエラー
                if ((xlsEOF - index) < 2)
                {
                    return -2;
                }
                len = XlsBitConverter.ToInt16(rawSharedStrings, index);
                index += 2;

                if (len < 0)
                {
                    return -3;
                }

                // フラグの領域(1 byte)が足りない場合は読み直し
                if ((xlsEOF - index) < 1)
                {
                    if (sharedStrings.Read(ref id, ref xlsEOF, ref rawSharedStrings) != 0)
                    {
                        return -1;
                    }
                    index = 0;
                    if (xlsEOF < 1)
                    {
                        return -2;
                    }
                }
                byte grbit = rawSharedStrings[index++];

                // Flag bit 8 brings a 2-byte value read into curNumRuns, and bit 4 a 4-byte value
                // read into curStrLen, in that order. After the characters, these values are used
                // to skip curNumRuns × 4 bytes and then curStrLen bytes.
                int ext = grbit & 8;
                int richtext = grbit & 4;

                // 文字列情報取得
                uint curStrLen = 0;		// len of ext string in SST ExtRst
                ushort curNumRuns = 0;

                // 一時バッファ
                byte[] processSharedStr = new byte[len * 2];

                // 文字列格納領域追加
                orgSharedStrings[i] = new BiffString();
                orgSharedStrings[i].cch = (ushort)len;
                orgSharedStrings[i].grbit = grbit;

                int dest = 0;	// ポインタ的に利用
                int size;	// 有効サイズ

                // 以下循環して読み込み
                size = (ext != 0) ? 2 : 0;
                if (size != 0)
                {
                    if ((xlsEOF - index) < size)
                    {
                        return -2;
                    }
                    curNumRuns = XlsBitConverter.ToUInt16(rawSharedStrings, index);
                    index += size;
                }

                size = (richtext != 0) ? 4 : 0;
                if (size != 0)
                {
                    if ((xlsEOF - index) < size)
                    {
                        return -2;
                    }
                    curStrLen = XlsBitConverter.ToUInt32(rawSharedStrings, index);
                    index += 4;
                }

                int charCount = len;
                while (charCount > 0)	// 文字列の長さ分読み取る
                {
                    size = charCount;
                    // 2-byte data is copied as is, up to what is left in the chunk, and charCount
                    // drops by half the bytes copied.
                    if ((grbit & 1) != 0)		// 2 byte 文字列か？
                    {
                        size *= 2;
                        int writeLength = xlsEOF - index;
                        if ((xlsEOF - index) > size)
                        {
                            writeLength = size;
                        }
                        if (writeLength < 0 || (dest + writeLength) > processSharedStr.Length)
                        {
                            return -3;
                        }
                        Array.Copy(rawSharedStrings, index, processSharedStr, dest, writeLength);
                        index += writeLength;
                        dest += writeLength;
                        charCount -= (writeLength / 2);
                    }
                    else                  // 1 byte 文字列か？
                    {
                        // 1-byte characters are widened: each byte goes to an even position and
                        // dest skips the following zero byte, so "AB" becomes 41 00 42 00.
                        int in_num = xlsEOF - index;
                        if ((xlsEOF - index) > size)
                        {
                            in_num = size;
                        }
                        int pos = 0;
                        while (pos < in_num)
                        {
                            processSharedStr[dest++] = rawSharedStrings[index++];
                            charCount--;
                            pos++;
                            dest++;
                        }
                    }

                    // 現データが足りなくなった場合は新しく読み直し
                    if (charCount > 0)
                    {
                        // 続きのレコード読み込みに失敗した
                        if (sharedStrings.Read(ref id, ref xlsEOF, ref rawSharedStrings) != 0)
                        {
                            return -12;
                        }
                        if (xlsEOF < 1)
                        {
                            return -12;
                        }
                        grbit = rawSharedStrings[0];
                        index = 1;

                        if ((grbit & 4) != 0)
                        {
                            index += 4;
                        }
                        if ((grbit & 8) != 0)
                        {
                            index += 4;
                        }
                    }
                }
                // リッチテキスト読み取り
                size = curNumRuns * 4;
                while (size > 0)
                {
                    int writeLength = xlsEOF - index;
                    if ((xlsEOF - index) > size)
                    {
                        writeLength = size;
                    }
                    index += writeLength;
                    size -= writeLength;
                    if (size > 0)
                    {
                        if (sharedStrings.Read(ref id, ref xlsEOF, ref rawSharedStrings) != 0)
                        {
                            return -13;
                        }
                        index = 0;
                    }
                }

                // 拡張文字列読み取り
                size = (int)curStrLen;
                while (size > 0)
                {
                    int writeLength = xlsEOF - index;
                    if ((xlsEOF - index) > size)
                    {
                        writeLength = size;
                    }
                    index += writeLength;
                    size -= writeLength;
                    if (size > 0)
                    {
                        if (sharedStrings.Read(ref id, ref xlsEOF, ref rawSharedStrings) != 0)
                        {
                            return -13;
                        }
                        index = 0;
                    }
                }
                // 格納
                orgSharedStrings[i].rgb = processSharedStr;
            }

            return 0;
        }

        // Index で指定された文字列を取得する
        internal string GetString(int index)
        {
            // Rescans the raw chunks when loaded strings have not been decoded yet, or when
            // strings have been written beyond the loaded ones, because orgSharedStrings holds
            // only decoded loaded strings.
            if (((orgStringCount > 0) && (orgSharedStrings[0] == null)) || (stringCount > orgStringCount))
            {
                return GetStringInternal(index);
            }

            // 保存されている文字列の数を超えた
            if (index >= orgStringCount)
            {
                return null;
            }

            // Decoded strings are already UTF-16LE, so they convert directly.
            return Encoding.Unicode.GetString(orgSharedStrings[index].rgb);
        }

        // Index で指定された文字列を取得する
        internal string GetStringInternal(int index)
        {
            // memorySharedStrings is rebuilt only after a write. It becomes a copy of the stored
            // chunks plus the unflushed bytes of blockBuffer as one extra chunk, so strings not
            // yet flushed can still be found.
            if (this.isMemorySharedStringChange)
            {
                this.memorySharedStrings.Copy(this.sharedStrings, false, false);
                if (this.blockPos > 0)
                {
                    this.memorySharedStrings.Append((short)60, (short)this.blockPos, this.blockBuffer);
                }
                this.isMemorySharedStringChange = false;
            }

            short id = 0;
            byte[] rawSharedStrings = null;
            int index2 = 0;
            short xls_EOF = 0;
            short len = -1;
            byte[] Vstr = null;

            // RAW情報取得
            this.memorySharedStrings.Top();
            // Walks strings 0 to index in order with the same layout rules as SetSharedString,
            // copying bytes only for the requested string. A lookup therefore costs time in
            // proportion to index, and any read or layout failure returns null.
            for (int i = 0; i <= index; i++)
            {
                if (index2 >= xls_EOF)
                {
                    if (this.memorySharedStrings.Read(ref id, ref xls_EOF, ref rawSharedStrings) != 0)
                    {
                        return null;
                    }
                    // Only the first chunk carries the 8-byte count header to skip.
                    index2 = (i == 0) ? 8 : 0;
                }
                // 文字列長の領域(2 byte)が足りない場合はエラー
                if ((xls_EOF - index2) < 2)
                {
                    return null;
                }
                len = XlsBitConverter.ToInt16(rawSharedStrings, index2);
                index2 += 2;

                if (len < 0)
                {
                    return null;
                }
                // フラグの領域(1 byte)が足りない場合は読み直し
                if ((xls_EOF - index2) < 1)
                {
                    if (this.memorySharedStrings.Read(ref id, ref xls_EOF, ref rawSharedStrings) != 0)
                    {
                        return null;
                    }
                    index2 = 0;
                }
                byte grbit = rawSharedStrings[index2++];
                int ext = grbit & 8;
                int richtext = grbit & 4;

                // 文字列情報取得
                uint curStrlen = 0;		// len of ext string in SST ExtRst
                ushort curNumRuns = 0;

                // 文字列格納
                if (index == i)
                {
                    // Only the requested string gets a buffer; the others are stepped over.
                    Vstr = new byte[len * 2];
                }

                int dest = 0;	// ポインタ的に利用

                // 以下循環して読み込み
                int size;	// 有効サイズ

                int fieldSize = (ext != 0) ? 2 : 0;
                if (fieldSize != 0)
                {
                    curNumRuns = XlsBitConverter.ToUInt16(rawSharedStrings, index2);
                    index2 += fieldSize;
                }

                fieldSize = (richtext != 0) ? 4 : 0;
                if (fieldSize != 0)
                {
                    curStrlen = XlsBitConverter.ToUInt32(rawSharedStrings, index2);
                    index2 += 4;
                }

                int charCount = len;
                while (charCount > 0)	// 文字列の長さ分読み取る
                {
                    size = charCount;
                    // 2 byte 文字列
                    if ((grbit & 1) != 0)
                    {
                        size *= 2;
                        int writeLength = xls_EOF - index2;
                        if ((xls_EOF - index2) > size)
                        {
                            writeLength = size;
                        }
                        if (index == i)
                        {
                            Array.Copy(rawSharedStrings, index2, Vstr, dest, writeLength);
                        }
                        index2 += writeLength;
                        dest += writeLength;
                        charCount -= (writeLength / 2);
                    }
                    else                  // 1 byte 文字列
                    {
                        int writeLength = xls_EOF - index2;
                        if ((xls_EOF - index2) > size)
                        {
                            writeLength = size;
                        }

                        int pos = 0;
                        while (pos < writeLength)
                        {
                            if (index == i)
                            {
                                // Uses the same widening as SetSharedString: each 1-byte character
                                // becomes a 2-byte character with a zero high byte.
                                Vstr[dest++] = rawSharedStrings[index2++];
                            }
                            else
                            {
                                index2++;
                            }
                            charCount--;
                            pos++;
                            dest++;
                        }
                    }

                    // 現データが足りなくなった場合は新しく読み直し
                    if (charCount > 0)
                    {
                        if (this.memorySharedStrings.Read(ref id, ref xls_EOF, ref rawSharedStrings) != 0)
                        {
                            return null;
                        }
                        grbit = rawSharedStrings[0];
                        index2 = 1;

                        if ((grbit & 4) != 0)
                        {
                            index2 += 4;
                        }
                        if ((grbit & 8) != 0)
                        {
                            index2 += 4;
                        }
                    }
                }
                // リッチテキスト読み取り
                size = (int)curNumRuns * 4;
                while (size > 0)
                {
                    int writeLength = xls_EOF - index2;
                    if ((xls_EOF - index2) > size)
                    {
                        writeLength = size;
                    }
                    index2 += writeLength;
                    size -= writeLength;
                    if (size > 0)
                    {
                        if (this.memorySharedStrings.Read(ref id, ref xls_EOF, ref rawSharedStrings) != 0)
                        {
                            return null;
                        }
                        index2 = 0;
                    }
                }
                // 拡張文字列読み取り
                size = (int)curStrlen;
                while (size > 0)
                {
                    int writeLength = xls_EOF - index2;
                    if ((xls_EOF - index2) > size)
                    {
                        writeLength = size;
                    }
                    index2 += writeLength;
                    size -= writeLength;
                    if (size > 0)		// 足りなくなったら読み直し
                    {
                        if (this.memorySharedStrings.Read(ref id, ref xls_EOF, ref rawSharedStrings) != 0)
                        {
                            return null;
                        }
                        index2 = 0;
                    }
                }
            }

            // Vstr is null for a negative index, because the loop never runs.
            if (Vstr != null)
            {
                // 格納
                return System.Text.Encoding.Unicode.GetString(Vstr, 0, Vstr.Length);
            }
            return null;
        }

        // SST レコードしての生成
        internal void Create_sst(ref byte[] data, short bucket, int offset)
        {
            // Records are taken every n_ib entries: bucket 16 with sstBucketSize 8 gives n_ib 2,
            // so records 0, 2 and 4 are used.
            int n_ib = bucket / sstBucketSize;	// int型除算

            byte[] value = BitConverter.GetBytes(bucket);
            int index = 0;
            // The first 2 bytes of data hold bucket, and each entry then takes an 8-byte slot
            // starting at offset 2.
            value.CopyTo(data, index);
            index += 2;

            // index 格納
            ISSTINF tempIsstinf = new ISSTINF();
            int count = 0;
            int sstIndex = 0;

            // Writes one entry per bucket strings: cellCount 20 with bucket 8 gives entries for
            // counts 0, 1 and 2, so data must hold at least 2 + 8 × that number of bytes.
            while ((count * bucket) < (int)cellCount)
            {
                ISSTINF inf = sst.GetISSTINF(sstIndex);
                // When no record matches, the previous entry is repeated; before any match, ib and
                // cb are zero.
                if (inf != null)
                {
                    tempIsstinf = inf;
                }

                // Bytes 0-3 of a slot hold offset + ib + cb, bytes 4-5 hold cb + 4, and bytes 6-7
                // are left as they were.
                value = BitConverter.GetBytes((uint)(offset + tempIsstinf.ib + tempIsstinf.cb));
                value.CopyTo(data, (count * 8) + 2);

                value = BitConverter.GetBytes((UInt16)(tempIsstinf.cb + 4));
                value.CopyTo(data, (count * 8) + 6);

                count++;
                sstIndex += n_ib;
            }
        }

        // ストリーム情報を設定する
        internal bool Set_sst(byte[] data)
        {
            int index = 0;

            // Reads a table laid out as Create_sst writes it and appends one record per 8-byte
            // slot to sst. Returns false when the bucket size is 0 or less.
            sstBucketSize = XlsBitConverter.ToInt16(data, index);
            index += 2;
            if (sstBucketSize <= 0)
            {
                return false;
            }
            // The first slot's position minus 8 becomes the base subtracted from every position
            // below.
            uint n_incbOff = XlsBitConverter.ToUInt32(data, index) - 8u;

            // Reads stringCount / sstBucketSize + 1 slots, stopping early at the end of data.
            int index_num = (int)stringCount / sstBucketSize;

            // The 2-byte field of the second slot, at offset 14, minus 4 becomes the threshold
            // compared with each slot's cb.
            Int16 biffStrHeaderSize = (short)(XlsBitConverter.ToInt16(data, 14) - 4);

            uint expIb = 0;
            // 最後の一個多め
            for (int i = 0; i < (index_num + 1); i++)
            {
                if ((i * 8) + 8 > data.Length)
                {
                    break;
                }
                ISSTINF inf = new ISSTINF();
                inf.cb = (short)(XlsBitConverter.ToInt16(data, (i * 8) + 6) - 4);
                // ib is recomputed only when cb is below that threshold; otherwise the previous ib
                // is kept. For example, a base of 992 with position 1500 and cb 12 gives ib 1500 -
                // 12 - 992 = 496.
                if (biffStrHeaderSize > inf.cb)
                {
                    expIb = (uint)(XlsBitConverter.ToUInt32(data, (i * 8) + 2) - inf.cb - n_incbOff);
                }
                inf.ib = expIb;

                sst.SetISSTINF(AppendMode.Append, inf);
            }

            return true;
        }
    }
}
