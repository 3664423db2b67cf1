/*
 * Holds page-setup values and converts them to and from a fixed 34-byte layout. The fields start
 * with defaults (A4 paper, scale 100, one copy, 0.5 for numHdr and numFtr), so an instance from
 * the parameterless constructor can be written without parsing anything. SetBytes and GetBytes
 * share one field order that differs from the declaration order: paper size, scale, page start,
 * fit width, fit height, grbit, iRes, iVRes, the two doubles, then copies. CopyTo transfers every
 * one of these values to another instance.
 */
using System;
using System.IO;

namespace JalvoRia.Xls
{
    class SETUP : XlsBase
    {
        /// <summary>
        /// Eight 2-byte values (16), two 8-byte doubles (16) and iCopies (2) make 34.
        /// </summary>
        internal const byte RECORD_SIZE = 34;

        internal short grbit;
        internal Int16 iRes;
        internal Int16 iVRes;
        internal Int16 iPaperSize = (short)XlsDefine.PaperSize.A4;
        internal Int16 iScale = 100;
        internal Int16 iPageStart = 1;
        internal Int16 iFitWidth = 1;
        internal Int16 iFitHeight = 1;
        internal double numHdr = 0.5;
        internal double numFtr = 0.5;
        internal Int16 iCopies = 1;

        public SETUP()
        {
        }
        public SETUP(byte[] bytes)
        {
            this.SetBytes(bytes);
        }
        public SETUP(byte[] bytes, int index)
        {
            this.SetBytes(bytes, index);
        }
        internal override byte[] GetBytes()
        {
            // The backing array is fixed-size and publicly visible, so GetBuffer returns exactly
            // the 34 bytes written.
            using (MemoryStream stream = new MemoryStream(new byte[RECORD_SIZE], 0, RECORD_SIZE, true, true))
            {
                try
                {
                    stream.Write(BitConverter.GetBytes(iPaperSize), 0, 2);
                    stream.Write(BitConverter.GetBytes(iScale), 0, 2);
                    stream.Write(BitConverter.GetBytes(iPageStart), 0, 2);
                    stream.Write(BitConverter.GetBytes(iFitWidth), 0, 2);
                    stream.Write(BitConverter.GetBytes(iFitHeight), 0, 2);
                    stream.Write(BitConverter.GetBytes(grbit), 0, 2);
                    stream.Write(BitConverter.GetBytes(iRes), 0, 2);
                    stream.Write(BitConverter.GetBytes(iVRes), 0, 2);
                    stream.Write(BitConverter.GetBytes(numHdr), 0, 8);
                    stream.Write(BitConverter.GetBytes(numFtr), 0, 8);
                    stream.Write(BitConverter.GetBytes(iCopies), 0, 2);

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
            // this.index keeps where parsing began, while the parameter itself advances through
            // the fields.
            this.index = index;

            try
            {
                iPaperSize = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                iScale = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                iPageStart = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                iFitWidth = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                iFitHeight = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                grbit = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                iRes = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                iVRes = XlsBitConverter.ToInt16(bytes, index);
                index += 2;
                // The doubles are read with BitConverter, matching GetBytes, which also writes
                // them with BitConverter.
                numHdr = BitConverter.ToDouble(bytes, index);
                index += 8;
                numFtr = BitConverter.ToDouble(bytes, index);
                index += 8;
                iCopies = XlsBitConverter.ToInt16(bytes, index);
                // The offset is not advanced past iCopies, which sits at bytes 32-33 relative to
                // the start index.
                return true;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// Copies every record field but not the base data and index; destination must already
        /// exist, because its fields are assigned directly.
        /// </summary>
        internal void CopyTo(ref SETUP destination)
        {
            destination.iPaperSize = iPaperSize;
            destination.iScale = iScale;
            destination.iPageStart = iPageStart;
            destination.iFitWidth = iFitWidth;
            destination.iFitHeight = iFitHeight;
            destination.grbit = grbit;
            destination.iRes = iRes;
            destination.iVRes = iVRes;
            destination.numHdr = numHdr;
            destination.numFtr = numFtr;
            destination.iCopies = iCopies;
        }
    }
}
