/*
 * Base for the record classes. By default, SetBytes keeps the given array by reference together
 * with its start offset, GetBytes returns that array, and CopyTo copies it to the start of a
 * destination.
 */
using System;

namespace JalvoRia.Xls
{
    class XlsBase
    {
        internal byte[] data = null;
        internal int index = 0;

        internal virtual byte[] GetBytes()
        {
            return data;
        }
        internal virtual bool SetBytes(byte[] bytes)
        {
            return SetBytes(bytes, 0);
        }
        internal virtual bool SetBytes(byte[] bytes, int index)
        {
            if (bytes == null)
            {
                return false;
            }
            data = bytes;
            this.index = index;
            return true;
        }
        /// <summary>
        /// destination must be at least data.Length long; with no stored data nothing is copied.
        /// </summary>
        internal void CopyTo(ref byte[] destination)
        {
            if (data != null)
            {
                data.CopyTo(destination, 0);
            }
        }
    }
}
