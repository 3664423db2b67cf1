/*
 * Holds a picture header followed by its payload. The header is a 4-byte cb, a Rectangle and a
 * Point stored as 4-byte integers, a 4-byte cbSave and two flag bytes, and pvBits follows it.
 * SetBytes reads the fixed 34 bytes at the given offset and takes every remaining byte of the
 * array as pvBits. GetBytes writes the fields back in the same order and appends pvBits. Failures
 * give false or null.
 */
using System;
using System.IO;
using System.Text;
using System.Drawing;

namespace JalvoRia.Xls
{
    class EMF_HEADER
    {
        internal const int RECORD_SIZE = 36;
			
        internal int cb;
        internal Rectangle rcBounds;
        internal Point ptSize;
        internal int cbSave;
        internal byte fCompression;
        internal byte fFilter;
        internal byte[] pvBits;

        internal bool SetBytes(byte[] bytes, int index)
        {
            try
            {
                cb = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);
        	
                // Width and Height are read directly from the data into the Rectangle, in the same
                // order GetBytes writes them.
                rcBounds.X = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);
                rcBounds.Y = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);    			
                rcBounds.Width = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);    			
                rcBounds.Height = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);    			

                ptSize.X = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);
                ptSize.Y = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);
        	
                cbSave = XlsBitConverter.ToInt32(bytes, index);
                index += sizeof(Int32);
        	
                fCompression = bytes[index];
                index++;
                fFilter = bytes[index];
                index++;
                // pvBits runs to the end of the array rather than to a length taken from the
                // header, so the array passed in must end where this record ends.
                int length = bytes.Length - index;
                pvBits = new byte[length];
                Array.Copy(bytes, index, pvBits, 0, length);
                return true;
			
            }
            catch
            {
                return false;
            }
        }
        internal byte[] GetBytes()
        {
            // The initial capacity RECORD_SIZE + pvBits.Length - 2 equals the 34 header bytes plus
            // pvBits, which is the exact output length; ToArray returns only the bytes written in
            // any case.
            using(MemoryStream memStm = new MemoryStream(RECORD_SIZE + pvBits.Length - 2))
            {
                try
                {
                    memStm.Write(BitConverter.GetBytes(cb), 0, 4);
                    memStm.Write(BitConverter.GetBytes(rcBounds.X), 0, 4);
                    memStm.Write(BitConverter.GetBytes(rcBounds.Y), 0, 4);
                    memStm.Write(BitConverter.GetBytes(rcBounds.Width), 0, 4);
                    memStm.Write(BitConverter.GetBytes(rcBounds.Height), 0, 4);
                    memStm.Write(BitConverter.GetBytes(ptSize.X), 0, 4);
                    memStm.Write(BitConverter.GetBytes(ptSize.Y), 0, 4);
                    memStm.Write(BitConverter.GetBytes(cbSave), 0, 4);

                    memStm.WriteByte(fCompression);
                    memStm.WriteByte(fFilter);
                    memStm.Write(pvBits, 0, pvBits.Length);
                    return memStm.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }
    }
}
