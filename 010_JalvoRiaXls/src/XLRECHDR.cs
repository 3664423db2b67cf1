/*
 * Reads and writes a 4-byte header made of a 2-byte id followed by a 2-byte len, using the same
 * field order in both directions. Failures give false or null.
 */
using System;
using System.IO;

namespace JalvoRia.Xls
{
    class XLRECHDR : XlsBase
    {
        internal const byte RECORD_SIZE = 4;

        internal Int16 id = 0;
        internal Int16 len = 0;

        public XLRECHDR()
        {
        }
        public XLRECHDR(byte[] bytes)
        {
            this.SetBytes(bytes);
        }
        public XLRECHDR(byte[] bytes, int index)
        {
            this.SetBytes(bytes, index);
        }

        internal override byte[] GetBytes()
        {
            // The fixed 4-byte, publicly visible backing array means GetBuffer returns exactly the
            // two fields.
            using (MemoryStream stream = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(id), 0, 2);  // ── RecordHeader 
                    stream.Write(BitConverter.GetBytes(len), 0, 2);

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
            // index keeps where the header began; the parameter advances only past id, because len
            // is the last field.
            this.index = index;
            try
            {
                id = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                len = XlsBitConverter.ToInt16(bytes, index);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
