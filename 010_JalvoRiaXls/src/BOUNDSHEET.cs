/*
 * Reads and writes one sheet-list entry as a flat byte layout: a 4-byte lbPlyPos, a 2-byte grbit,
 * one byte each for cch and flag, then the name bytes in rgch. SetBytes fills the fields from a
 * buffer starting at a given offset, and GetBytes rebuilds the same layout, so a parsed entry can
 * be written back after its fields change. Both methods report failure by returning false or null
 * rather than throwing.
 */
using System;
using System.IO;

namespace JalvoRia.Xls
{
    class BOUNDSHEET : XlsBase
    {
        /// <summary>
        /// Size of the fixed part before rgch: 4 + 2 + 1 + 1 bytes.
        /// </summary>
        internal const byte RECORD_SIZE = 8;

        internal Int32 lbPlyPos;
        internal ushort grbit;
        internal byte cch;
        internal byte flag;
        internal byte[] rgch;

        public BOUNDSHEET()
        {
        }
        public BOUNDSHEET(byte[] bytes)
        {
            this.SetBytes(bytes);
        }
        public BOUNDSHEET(byte[] bytes, int index)
        {
            this.SetBytes(bytes, index);
        }

        internal override byte[] GetBytes()
        {
            // The backing array is exactly RECORD_SIZE + rgch.Length long and publicly visible, so
            // GetBuffer at the end returns the whole record with no spare capacity.
            using (MemoryStream stream = new MemoryStream(new byte[RECORD_SIZE + rgch.Length], 0, RECORD_SIZE + rgch.Length, true, true))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(lbPlyPos), 0, 4);
                    stream.Write(BitConverter.GetBytes(grbit), 0, 2);
                    stream.WriteByte(cch);
                    stream.WriteByte(flag);
                    stream.Write(rgch, 0, rgch.Length);

                    return stream.GetBuffer();
                }
                catch
                {
                    return null;
                }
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
                lbPlyPos = XlsBitConverter.ToInt32(bytes, index);
                index += 4;
                grbit = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                cch = bytes[index++];
                flag = bytes[index++];
                // Bit 0 of flag doubles the byte count: cch 5 copies 10 bytes when the bit is set
                // and 5 when it is clear.
                int length = ((flag & 1) != 0) ? cch * 2 : cch;
                rgch = new byte[length];
                Array.Copy(bytes, index, rgch, 0, length);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
