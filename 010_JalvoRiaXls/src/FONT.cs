/*
 * Converts a font description between fields and its byte layout: five 2-byte values, six single
 * bytes, then the name bytes in rgch. SetBytes parses from an offset and sizes rgch from cch and
 * bit 0 of flag. GetBytes writes the 16 fixed bytes followed by all of rgch. The long constructor
 * builds a record from values without any parsing. Failures give false or null.
 */
using System;
using System.IO;

namespace JalvoRia.Xls
{
    class FONT : XlsBase
    {
        /// <summary>
        /// Five 2-byte values (10 bytes) plus six single bytes.
        /// </summary>
        internal const byte RECORD_SIZE = 16;

        internal UInt16 dyHeight;
        internal ushort grbit;
        internal ushort icv;
        internal ushort bls;
        internal ushort sss;
        internal byte uls;
        internal byte bFamily;
        internal byte bCharSet;
        internal byte rsv;
        internal byte cch;
        internal byte flag;
        /// <summary>
        /// Default buffer; SetBytes replaces it with an array of the parsed length.
        /// </summary>
        internal byte[] rgch = new byte[64];

        public FONT()
        {
        }
        public FONT(byte[] bytes)
        {
            this.SetBytes(bytes);
        }
        public FONT(byte[] bytes, int index)
        {
            this.SetBytes(bytes, index);
        }
        /// <summary>
        /// rgch is stored by reference, not copied, and cch is not checked against its length.
        /// </summary>
        public FONT(UInt16 dyHeight, ushort grbit, ushort icv, ushort bls, ushort sss, byte uls, byte bFamily, byte bCharSet, byte rsv, byte cch, byte flag, byte[] rgch)
        {
            this.dyHeight = dyHeight;
            this.grbit = grbit;
            this.icv = icv;
            this.bls = bls;
            this.sss = sss;
            this.uls = uls;
            this.bFamily = bFamily;
            this.bCharSet = bCharSet;
            this.rsv = rsv;
            this.cch = cch;
            this.flag = flag;
            this.rgch = rgch;
        }
        internal override byte[] GetBytes()
        {
            // Output is sized from rgch.Length rather than cch, so a FONT built with the default
            // constructor writes 16 + 64 = 80 bytes.
            using (MemoryStream stream = new MemoryStream(new byte[RECORD_SIZE + rgch.Length], 0, RECORD_SIZE + rgch.Length, true, true))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(dyHeight), 0, 2);
                    stream.Write(BitConverter.GetBytes(grbit), 0, 2);
                    stream.Write(BitConverter.GetBytes(icv), 0, 2);
                    stream.Write(BitConverter.GetBytes(bls), 0, 2);
                    stream.Write(BitConverter.GetBytes(sss), 0, 2);
                    stream.WriteByte(uls);
                    stream.WriteByte(bFamily);
                    stream.WriteByte(bCharSet);
                    stream.WriteByte(rsv);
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
                dyHeight = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                grbit = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                icv = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                bls = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                sss = XlsBitConverter.ToUInt16(bytes, index);
                index += 2;
                uls = bytes[index++];
                bFamily = bytes[index++];
                bCharSet = bytes[index++];
                rsv = bytes[index++];
                cch = bytes[index++];
                flag = bytes[index++];
                // Bit 0 of flag means two bytes per character: cch 6 gives 12 bytes when the bit
                // is set and 6 when it is clear.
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
