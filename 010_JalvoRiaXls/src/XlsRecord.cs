/*
 * Each class maps one fixed-layout binary spreadsheet record onto its fields. SetBytes reads the
 * fields in a set order from a byte array, starting at an offset that is stored in the inherited
 * index. GetBytes writes the same fields in the same order into a fixed-capacity buffer sized from
 * RECORD_SIZE plus any variable payload. In both methods, any exception raised inside the try is
 * turned into a false or null result. BLANK, INDEX, COLINFO and ROW also have Update, which writes
 * edited fields back into the inherited data array at index without building a new buffer.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
    /// <summary>
    /// Holds nine separate 16-bit flag fields. GetBytes writes each one into its own 2-byte slot,
    /// in declaration order, which gives the 18 bytes of RECORD_SIZE, rather than packing them into
    /// one word as the grbit setter reads them.
    /// </summary>
    internal class SETUP2 : XlsBase
    {
        internal const byte RECORD_SIZE = 18;
        internal short fLeftToRight;
        /// <summary>
        /// Starts at 2 rather than 1, the same unshifted value that the grbit setter stores when
        /// bit 1 is set.
        /// </summary>
        internal short fLandscape = 0x0002;
        internal short fNoPls;
        internal short fNoColor;
        internal short fDraft;
        internal short fNotes;
        internal short fNoOrient;
        internal short fUsePage;
        internal short fComment;

        public SETUP2() { }

        internal short grbit
        {
            // Bits 0 to 2 are masked in place, so fLandscape ends up as 0 or 2 and fNoPls as 0 or
            // 4, while bits 3, 4, 5, 7 and 9 are shifted down to 0 or 1. Bits 6 and 8 are not
            // read, and fNoOrient keeps whatever value it had. Example: 0x0086 sets fLandscape=2,
            // fNoPls=4 and fUsePage=1, and zeroes every other field.
            set
            {
                fLeftToRight = (short)(value & 0x0001);
                fLandscape = (short)(value & 0x0002);
                fNoPls = (short)(value & 0x0004);
                fNoColor = (short)((value >> 3) & 0x0001);
                fDraft = (short)((value >> 4) & 0x0001);
                fNotes = (short)((value >> 5) & 0x0001);
                fUsePage = (short)((value >> 7) & 0x0001);
                fComment = (short)((value >> 9) & 0x0001);
            }
        }

        internal override byte[] GetBytes()
        {
            // The backing array is exactly RECORD_SIZE bytes and cannot grow, and it is publicly
            // visible, so GetBuffer returns that same 18-byte array once the nine shorts are in
            // it. A write past capacity throws, and the catch then returns null.
            using (MemoryStream ms = new MemoryStream(new byte[SETUP2.RECORD_SIZE], 0, SETUP2.RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(fLeftToRight), 0, 2);
                    ms.Write(BitConverter.GetBytes(fLandscape), 0, 2);
                    ms.Write(BitConverter.GetBytes(fNoPls), 0, 2);
                    ms.Write(BitConverter.GetBytes(fNoColor), 0, 2);
                    ms.Write(BitConverter.GetBytes(fDraft), 0, 2);
                    ms.Write(BitConverter.GetBytes(fNotes), 0, 2);
                    ms.Write(BitConverter.GetBytes(fNoOrient), 0, 2);
                    ms.Write(BitConverter.GetBytes(fUsePage), 0, 2);
                    ms.Write(BitConverter.GetBytes(fComment), 0, 2);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /// <summary>
        /// Reads nine consecutive 16-bit values in GetBytes order. If a read throws, the method
        /// returns false, but the fields read before it keep their new values.
        /// </summary>
        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                fLeftToRight = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fLandscape = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fNoPls = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fNoColor = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fDraft = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fNotes = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fNoOrient = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fUsePage = XlsBitConverter.ToInt16(bytes, index); index += 2;
                fComment = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch { return false; }
        }

        /// <summary>
        /// Copies every flag field, fNoOrient included, into a destination that already exists and
        /// must be non-null. Inherited state such as index is not copied.
        /// </summary>
        internal void CopyTo(ref SETUP2 destination)
        {
            destination.fLeftToRight = fLeftToRight;
            destination.fLandscape = fLandscape;
            destination.fNoPls = fNoPls;
            destination.fNoColor = fNoColor;
            destination.fDraft = fDraft;
            destination.fNotes = fNotes;
            destination.fNoOrient = fNoOrient;
            destination.fUsePage = fUsePage;
            destination.fComment = fComment;
        }
    }

    // Cell contains Number Format
    internal class FORMAT : XlsBase
    {
        /// <summary>
        /// Counts only the fixed header: 2-byte ifmt, 2-byte cch and 1 flag byte. The rgch bytes
        /// follow it and are added to the buffer size separately.
        /// </summary>
        internal const byte RECORD_SIZE = 5;
        internal short ifmt;
        internal ushort cch;
        internal byte flag;
        /// <summary>
        /// Holds only the character bytes after the flag byte: cch bytes when flag bit 0 is clear,
        /// cch*2 bytes when it is set.
        /// </summary>
        internal byte[] rgch;

        public FORMAT() { }
        public FORMAT(byte[] bytes) { SetBytes(bytes); }
        public FORMAT(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {

            // rgch must be set before this call, because its length sizes the buffer outside the
            // try. Example: 8 rgch bytes give a 13-byte record. cch is written as stored and is
            // not recomputed from rgch.
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE + rgch.Length], 0, RECORD_SIZE + rgch.Length, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(ifmt), 0, 2);
                    ms.Write(BitConverter.GetBytes(cch), 0, 2);
                    ms.WriteByte(flag);
                    ms.Write(rgch, 0, rgch.Length);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }

        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }


        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                ifmt = XlsBitConverter.ToInt16(bytes, index); index += 2;
                cch = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                flag = bytes[index++];

                // Width comes from flag bit 0, then is clipped to the bytes left in the array.
                // Example: cch=4 with flag 1 asks for 8 bytes, but if only 6 bytes remain after
                // the 5-byte header, rgch is 6 bytes long, shorter than cch implies.
                rgch = new byte[Math.Min(((flag & 0x01) == 1) ? cch * 2 : cch, bytes.Length - index)];
                Array.Copy(bytes, index, rgch, 0, Math.Min(((flag & 0x01) == 1) ? cch * 2 : cch, bytes.Length - index));
                return true;
            }
            catch { return false; }
        }
    }

    // Cell contains Formula
    internal class FORMULA : XlsBase
    {
        /// <summary>
        /// Fixed part only: rw, col and ixfe at 2 bytes each, num at 8, grbit at 2, chn at 4 and
        /// cce at 2, which sums to 22. rgce is appended after it.
        /// </summary>
        internal const byte RECORD_SIZE = 22;
        internal ushort rw;
        internal ushort col;
        internal short ixfe;
        internal double num;
        internal short grbit = 0x0000;
        internal int chn;
        internal short cce;
        /// <summary>
        /// Must be non-null before GetBytes, because its length sizes the buffer. SetBytes never
        /// assigns it.
        /// </summary>
        internal byte[] rgce;

        public FORMULA() { }
        public FORMULA(byte[] bytes) { SetBytes(bytes); }
        public FORMULA(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE + rgce.Length], 0, RECORD_SIZE + rgce.Length, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(col), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    ms.Write(BitConverter.GetBytes(num), 0, 8);
                    ms.Write(BitConverter.GetBytes(grbit), 0, 2);
                    ms.Write(BitConverter.GetBytes(chn), 0, 4);
                    ms.Write(BitConverter.GetBytes(cce), 0, 2);
                    ms.Write(rgce, 0, rgce.Length);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /// <summary>
        /// Reads only the 22 fixed bytes and leaves rgce as it was.
        /// </summary>
        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                col = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                num = BitConverter.ToDouble(bytes, index); index += 8;
                grbit = XlsBitConverter.ToInt16(bytes, index); index += 2;
                chn = XlsBitConverter.ToInt32(bytes, index); index += 4;
                cce = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // Cell contains nothing
    internal class BLANK : XlsBase
    {
        /// <summary>
        /// Six bytes: row, column and ixfe at 2 bytes each, with no value payload.
        /// </summary>
        internal const byte RECORD_SIZE = 6;
        internal ushort rw;
        internal ushort col;
        internal short ixfe;

        public BLANK() { }
        public BLANK(byte[] bytes) { SetBytes(bytes); }
        public BLANK(ushort rw, ushort col, short ixfe)
        {
            this.rw = rw;
            this.col = col;
            this.ixfe = ixfe;
        }
        public BLANK(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {

            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(col), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }

        }

        /// <summary>
        /// Writes the three fields back into the inherited data at index in the same layout
        /// GetBytes uses, so an edited record can be patched into the buffer it came from. If data
        /// is null, nothing is written.
        /// </summary>
        internal void Update()
        {
            if (data == null) return;
            int i = index;
            Array.Copy(BitConverter.GetBytes(rw), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(col), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(ixfe), 0, data, i, 2);
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            // Passes the buffer and offset to the base first, as every class here that has Update
            // does. Update later writes into the inherited data at that index.
            base.SetBytes(bytes, index);
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                col = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // Range of Worksheet
    internal class DIMENSIONS : XlsBase
    {
        /// <summary>
        /// Two 4-byte row bounds, two 2-byte column bounds and a 2-byte rsv: 4+4+2+2+2 = 14.
        /// </summary>
        internal const byte RECORD_SIZE = 14;
        internal uint rwMix;
        internal uint rwMac;
        internal ushort colMic;
        internal ushort colMac;
        internal short rsv;

        public DIMENSIONS() { }
        public DIMENSIONS(byte[] bytes) { SetBytes(bytes); }
        public DIMENSIONS(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {

            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rwMix), 0, 4);
                    ms.Write(BitConverter.GetBytes(rwMac), 0, 4);
                    ms.Write(BitConverter.GetBytes(colMic), 0, 2);
                    ms.Write(BitConverter.GetBytes(colMac), 0, 2);
                    ms.Write(BitConverter.GetBytes(rsv), 0, 2);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                // Row fields are read as 32-bit values and column fields as 16-bit values,
                // matching the widths GetBytes writes.
                rwMix = XlsBitConverter.ToUInt32(bytes, index); index += 4;
                rwMac = XlsBitConverter.ToUInt32(bytes, index); index += 4;
                colMic = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                colMac = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                rsv = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // Cell containts double precision floating-point
    // number
    internal class NUMBER : XlsBase
    {
        /// <summary>
        /// Row, column and ixfe at 2 bytes each, followed by an 8-byte double: 14 bytes.
        /// </summary>
        internal const byte RECORD_SIZE = 14;
        internal ushort rw;
        internal ushort col;
        internal short ixfe;
        internal double num;

        public NUMBER() { }
        public NUMBER(byte[] bytes) { SetBytes(bytes); }
        /// <summary>
        /// Builds a record for writing only. No buffer or offset is recorded, so index keeps its
        /// default value.
        /// </summary>
        public NUMBER(ushort rw, ushort col, short ixfe, double num)
        {
            this.rw = rw;
            this.col = col;
            this.ixfe = ixfe;
            this.num = num;
        }
        public NUMBER(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(col), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    ms.Write(BitConverter.GetBytes(num), 0, 8);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }

        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                col = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                num = BitConverter.ToDouble(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // Formula Constant
    internal class STRING : XlsBase
    {
        /// <summary>
        /// Counts only the 2-byte cch. The optional flag byte and rgch are added to the buffer size
        /// in GetBytes.
        /// </summary>
        internal const byte RECORD_SIZE = 2;
        internal ushort cch;
        internal byte grbit;
        /// <summary>
        /// Layout depends on grbit bit 0. When the bit is clear, rgch holds cch character bytes
        /// without the flag. When it is set, rgch holds the flag byte followed by cch*2 bytes.
        /// </summary>
        internal byte[] rgch;

        public STRING() { }
        public STRING(byte[] bytes) { SetBytes(bytes); }
        public STRING(byte[] bytes, int index) { SetBytes(bytes, index); }

        /// <summary>
        /// Writes the 2-byte count, then the flag byte in the one-byte case (where rgch does not
        /// hold it), then rgch exactly as stored, which includes the flag byte in the two-byte case.
        /// </summary>
        internal override byte[] GetBytes()
        {
            int flagLength = ((grbit & 0x01) != 0) ? 0 : 1;
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE + flagLength + rgch.Length], 0, RECORD_SIZE + flagLength + rgch.Length, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(cch), 0, 2);
                    if (flagLength == 1) ms.WriteByte(grbit);
                    ms.Write(rgch, 0, rgch.Length);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        /// <summary>
        /// Example: cch=3 with grbit 1 gives a 7-byte rgch (flag plus 6 bytes), which GetBytes
        /// writes as 2+0+7 = 9 bytes. With grbit 0 the flag is skipped, rgch is 3 bytes, and the
        /// output is 2+1+3 = 6 bytes.
        /// </summary>
        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                cch = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                // The flag is read here without moving index. In the two-byte case rgch therefore
                // starts at the flag byte itself.
                grbit = bytes[index];
                int rgchl;
                if ((grbit & 0x01) != 0)
                    rgchl = cch * 2 + 1;
                else
                {
                    rgchl = cch;
                    index++;
                }
                rgch = new byte[rgchl];
                // Not clipped to the remaining input, unlike FORMAT and LABEL. If the input is too
                // short, Array.Copy throws and the method returns false.
                Array.Copy(bytes, index, rgch, 0, rgchl);
                return true;
            }
            catch { return false; }
        }
    }

    // cell value stored as an RK number
    internal class RKREC : XlsBase
    {
        /// <summary>
        /// Six bytes: a 2-byte ixfe and a 4-byte rk. RK reuses this pair after its row and column.
        /// </summary>
        internal const byte RECORD_SIZE = 6;
        internal short ixfe;
        /// <summary>
        /// Kept as the raw 32-bit value. Nothing in these classes decodes it into a number.
        /// </summary>
        internal int rk;

        public RKREC() { }
        public RKREC(byte[] bytes)
        {
            SetBytes(bytes);
        }
        public RKREC(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }
        public RKREC(short ixfe, int rk)
        {
            this.ixfe = ixfe;
            this.rk = rk;
        }

        /// <summary>
        /// Reads the 2-byte ixfe and 4-byte rk starting at index.
        /// </summary>
        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                rk = XlsBitConverter.ToInt32(bytes, index);
                return true;
            }
            catch { return false; }
        }

        /// <summary>
        /// Copies both fields into a destination that already exists and must be non-null.
        /// </summary>
        internal void CopyTo(ref RKREC destination)
        {
            destination.ixfe = ixfe;
            destination.rk = rk;
        }
    }

    // cell value stored as an RK number
    internal class RK : XlsBase
    {
        /// <summary>
        /// Row and column at 2 bytes each, followed by the 6-byte ixfe and rk pair held in rkrec.
        /// </summary>
        internal const byte RECORD_SIZE = 10;
        internal ushort rw;
        internal ushort col;
        /// <summary>
        /// Null after the parameterless constructor. The four-argument constructor and SetBytes
        /// assign it.
        /// </summary>
        internal RKREC rkrec;

        public RK() { }
        public RK(byte[] bytes)
        {
            SetBytes(bytes);
        }
        public RK(byte[] bytes, int index)
        {
            SetBytes(bytes, index);
        }

        public RK(ushort rw, ushort col, short ixfe, int rk)
        {
            this.rw = rw;
            this.col = col;
            rkrec = new RKREC(ixfe, rk);
        }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(col), 0, 2);
                    // If rkrec is null, this access throws inside the try, so GetBytes returns
                    // null.
                    ms.Write(BitConverter.GetBytes(rkrec.ixfe), 0, 2);
                    ms.Write(BitConverter.GetBytes(rkrec.rk), 0, 4);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                col = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                // A new RKREC is created on every read and its fields are assigned directly, so an
                // RKREC object held elsewhere is not changed. Its own index stays at its default.
                rkrec = new RKREC();
                rkrec.ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                rkrec.rk = XlsBitConverter.ToInt32(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // cell contains a string
    internal class LABEL : XlsBase
    {
        /// <summary>
        /// Row, column, ixfe and count at 2 bytes each. rgch is appended after this header.
        /// </summary>
        internal const byte RECORD_SIZE = 8;
        internal ushort rw;
        internal ushort col;
        internal short ixfe;
        /// <summary>
        /// After SetBytes this holds rgch's byte length including the flag byte, not the character
        /// count.
        /// </summary>
        internal short cch;
        internal byte grbit = 0x00;
        /// <summary>
        /// Starts with the flag byte, followed by the character bytes.
        /// </summary>
        internal byte[] rgch;

        public LABEL() { }
        public LABEL(byte[] bytes) { SetBytes(bytes); }
        public LABEL(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE + rgch.Length], 0, RECORD_SIZE + rgch.Length, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(col), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    // Converts the stored byte length back into a character count. Example: 5
                    // one-byte characters are stored as cch=6 and written as 5. Two-byte
                    // characters stored as cch=11 are written as (11-1)/2 = 5.
                    ms.Write(BitConverter.GetBytes((short)(((grbit & 0x01) != 0) ? (cch - 1) / 2 : cch - 1)), 0, 2);
                    // Writes cch bytes of rgch, flag first, so with cch equal to rgch.Length the
                    // record is 8+6 = 14 bytes in the one-byte example. If cch exceeds
                    // rgch.Length, Write throws and null is returned.
                    ms.Write(rgch, 0, (int)cch);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                col = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                cch = XlsBitConverter.ToInt16(bytes, index); index += 2;
                // Read without advancing index, so the copy below starts at the flag byte.
                grbit = bytes[index];

                // The arithmetic is done as int and cast to short. 16383 two-byte characters give
                // 32767, but 16384 would wrap negative, the allocation below would throw, and the
                // method would return false.
                cch = ((grbit & 0x01) != 0) ? (short)(cch * 2 + 1) : (short)(cch + 1);

                rgch = new byte[cch];

                // The copy is clipped to the remaining input while rgch keeps its full cch length,
                // so a short input leaves trailing zero bytes.
                Array.Copy(bytes, index, rgch, 0, Math.Min((int)cch, bytes.Length - index));
                return true;
            }
            catch { return false; }
        }
    }

    // cell value stored in SST (shared string table)
    internal class LABELSST : XlsBase
    {
        /// <summary>
        /// Row, column and ixfe at 2 bytes each, followed by a 4-byte isst.
        /// </summary>
        internal const byte RECORD_SIZE = 10;
        internal ushort rw;
        internal ushort col;
        internal short ixfe;
        /// <summary>
        /// Read and written as an unsigned 32-bit value. This class does not look it up.
        /// </summary>
        internal uint isst;

        public LABELSST() { }
        public LABELSST(byte[] bytes) { SetBytes(bytes); }
        public LABELSST(byte[] bytes, int index) { SetBytes(bytes, index); }
        public LABELSST(ushort rw, ushort col, short ixfe, uint isst)
        {
            this.rw = rw;
            this.col = col;
            this.ixfe = ixfe;
            this.isst = isst;
        }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(col), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    ms.Write(BitConverter.GetBytes(isst), 0, 4);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            this.index = index;
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                col = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                isst = XlsBitConverter.ToUInt32(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // cell table index
    internal class INDEX : XlsBase
    {
        /// <summary>
        /// Covers only the four 4-byte header fields. The rgibRw offsets are added to the size
        /// separately.
        /// </summary>
        internal const byte RECORD_SIZE = 16;
        internal int rsv1;
        internal uint sy;
        internal uint ey;
        internal int rsv2;
        /// <summary>
        /// The array always has 2048 entries, so GetBytes emits 16 + 4*2048 = 8208 bytes no matter
        /// how many offsets were read.
        /// </summary>
        internal int[] rgibRw = new int[2048]; // Byte Offset space for DBCELL

        public INDEX() { }
        public INDEX(byte[] bytes) { SetBytes(bytes); }
        public INDEX(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE + 4 * 2048], 0, RECORD_SIZE + 4 * 2048, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rsv1), 0, 4);
                    ms.Write(BitConverter.GetBytes(sy), 0, 4);
                    ms.Write(BitConverter.GetBytes(ey), 0, 4);
                    ms.Write(BitConverter.GetBytes(rsv2), 0, 4);
                    // Writes all 2048 entries, including zero entries that were never filled from
                    // input.
                    foreach (int val in rgibRw)
                        ms.Write(BitConverter.GetBytes(val), 0, 4);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        /// <summary>
        /// Writes the header and offsets over data at index. After each 4-byte write it stops once
        /// the position has reached the end of data.
        /// </summary>
        internal void Update()
        {
            if (data == null) return;
            int i = index;
            Array.Copy(BitConverter.GetBytes(rsv1), 0, data, i, 4); i += 4;
            Array.Copy(BitConverter.GetBytes(sy), 0, data, i, 4); i += 4;
            Array.Copy(BitConverter.GetBytes(ey), 0, data, i, 4); i += 4;
            Array.Copy(BitConverter.GetBytes(rsv2), 0, data, i, 4); i += 4;
            foreach (int val in rgibRw)
            {
                Array.Copy(BitConverter.GetBytes(val), 0, data, i, 4); i += 4;
                if (i >= data.Length) break;
            }
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                rsv1 = XlsBitConverter.ToInt32(bytes, index); index += 4;
                sy = XlsBitConverter.ToUInt32(bytes, index); index += 4;
                ey = XlsBitConverter.ToUInt32(bytes, index); index += 4;
                rsv2 = XlsBitConverter.ToInt32(bytes, index); index += 4;
                // A new zeroed array is created on every read, so entries past the end of the
                // input stay zero. Example: a 16-byte header followed by 12 bytes fills rgibRw[0]
                // to [2].
                rgibRw = new int[2048];
                for (int i = 0; i < rgibRw.Length; i++)
                {
                    // The only bound is the end of the bytes array. No record length is consulted.
                    if (index + 4 > bytes.Length) break;
                    rgibRw[i] = XlsBitConverter.ToInt32(bytes, index);
                    index += 4;
                }
                return true;
            }
            catch { return false; }
        }
    }

    // column information
    internal class COLINFO : XlsBase
    {
        /// <summary>
        /// Six 16-bit fields in declaration order: 12 bytes.
        /// </summary>
        internal const byte RECORD_SIZE = 12;
        internal ushort colFirst;
        internal ushort colLast;
        internal ushort coldx;
        internal short ixfe;
        internal ushort grbit;
        internal ushort rsv;

        public COLINFO() { }
        public COLINFO(byte[] bytes) { SetBytes(bytes); }
        public COLINFO(byte[] bytes, int index) { SetBytes(bytes, index); }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(colFirst), 0, 2);
                    ms.Write(BitConverter.GetBytes(colLast), 0, 2);
                    ms.Write(BitConverter.GetBytes(coldx), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    ms.Write(BitConverter.GetBytes(grbit), 0, 2);
                    ms.Write(BitConverter.GetBytes(rsv), 0, 2);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        /// <summary>
        /// Writes the six fields over data at index in GetBytes order. Field edits stay out of data
        /// until this is called.
        /// </summary>
        internal void Update()
        {
            if (data == null) return;
            int i = index;
            Array.Copy(BitConverter.GetBytes(colFirst), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(colLast), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(coldx), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(ixfe), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(grbit), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(rsv), 0, data, i, 2);
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                colFirst = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                colLast = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                coldx = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index); index += 2;
                grbit = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                rsv = XlsBitConverter.ToUInt16(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }

    // Row information
    internal class ROW : XlsBase
    {
        /// <summary>
        /// Eight 16-bit fields in declaration order: 16 bytes.
        /// </summary>
        internal const byte RECORD_SIZE = 16;
        internal ushort rw;
        internal ushort colMic;
        internal ushort colMac;
        internal short miyRw;
        internal ushort irwMac;
        internal short rsv;
        internal short grbit;
        internal short ixfe;

        public ROW() { }

        /// <summary>
        /// Zeroes only the eight row fields. The inherited index and data are kept, so a later
        /// Update still writes to the same place.
        /// </summary>
        public void Initialize()
        {
            rw = 0;
            colMic = 0;
            colMac = 0;
            miyRw = 0;
            irwMac = 0;
            rsv = 0;
            grbit = 0;
            ixfe = 0;
        }
        public ROW(byte[] bytes) { SetBytes(bytes); }
        public ROW(byte[] bytes, int index) { SetBytes(bytes, index); }
        /// <summary>
        /// Takes all eight fields in the order GetBytes writes them. No buffer or offset is
        /// recorded.
        /// </summary>
        public ROW(ushort rw,
                    ushort colMic,
                    ushort colMac,
                    short miyRw,
                    ushort irwMac,
                    short rsv,
                    short grbit,
                    short ixfe
                    )
        {
            this.rw = rw;
            this.colMic = colMic;
            this.colMac = colMac;
            this.miyRw = miyRw;
            this.irwMac = irwMac;
            this.rsv = rsv;
            this.grbit = grbit;
            this.ixfe = ixfe;
        }

        internal override byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(rw), 0, 2);
                    ms.Write(BitConverter.GetBytes(colMic), 0, 2);
                    ms.Write(BitConverter.GetBytes(colMac), 0, 2);
                    ms.Write(BitConverter.GetBytes(miyRw), 0, 2);
                    ms.Write(BitConverter.GetBytes(irwMac), 0, 2);
                    ms.Write(BitConverter.GetBytes(rsv), 0, 2);
                    ms.Write(BitConverter.GetBytes(grbit), 0, 2);
                    ms.Write(BitConverter.GetBytes(ixfe), 0, 2);
                    return ms.GetBuffer();
                }
                catch { return null; }
            }
        }

        /// <summary>
        /// Writes the eight fields over data at index in GetBytes order. If data is null, nothing
        /// is written.
        /// </summary>
        internal void Update()
        {
            if (data == null) return;
            int i = index;
            Array.Copy(BitConverter.GetBytes(rw), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(colMic), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(colMac), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(miyRw), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(irwMac), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(rsv), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(grbit), 0, data, i, 2); i += 2;
            Array.Copy(BitConverter.GetBytes(ixfe), 0, data, i, 2);
        }

        internal override bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }

        internal override bool SetBytes(byte[] bytes, int index)
        {
            base.SetBytes(bytes, index);
            try
            {
                rw = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                colMic = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                colMac = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                miyRw = XlsBitConverter.ToInt16(bytes, index); index += 2;
                irwMac = XlsBitConverter.ToUInt16(bytes, index); index += 2;
                rsv = XlsBitConverter.ToInt16(bytes, index); index += 2;
                grbit = XlsBitConverter.ToInt16(bytes, index); index += 2;
                ixfe = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch { return false; }
        }
    }
}
