/*
 * Reads 16-, 32- and 64-bit integers, chars and booleans from a byte array at a given offset by
 * combining bytes with shifts, so the results do not depend on the machine's byte order.
 */
namespace JalvoRia.Xls
{
    public static class XlsBitConverter
    {
        /// <summary>
        /// Always true, so every method takes its little-endian branch; the other branches read the
        /// most significant byte first.
        /// </summary>
        public static readonly bool IsLittleEndian = true;
        public static char ToChar(byte[] value, int startIndex)
        {
          return (char) ((int) XlsBitConverter.ToInt16(value, startIndex));
        }

        public static short ToInt16(byte[] value, int startIndex)
        {
            if (XlsBitConverter.IsLittleEndian)
            {
                // Little-endian: bytes 0x34, 0x12 give 0x1234.
                return (short)((int)value[startIndex] | (int)(ushort)((uint)value[startIndex + 1] << 8));
            }
            return (short)((int)(ushort)((uint)value[startIndex] << 8) | (int)value[startIndex + 1]);
        }

        public static int ToInt32(byte[] value, int startIndex)
        {
            if (XlsBitConverter.IsLittleEndian)
            {
                return (int)value[startIndex] | value[startIndex + 1] << 8 | value[startIndex + 2] << 16 | value[startIndex + 3] << 24;
            }
            return value[startIndex] << 24 | value[startIndex + 1] << 16 | value[startIndex + 2] << 8 | (int)value[startIndex + 3];
        }

        public static long ToInt64(byte[] value, int startIndex)
        {
            // The low four bytes pass through uint, so a set top bit among them does not spread
            // into the high half: bytes 00 00 00 80 01 00 00 00 give 0x180000000.
            if (XlsBitConverter.IsLittleEndian)
                return (long) ((uint) ((int) value[startIndex] | value[startIndex + 1] << 8 | value[startIndex + 2] << 16 | value[startIndex + 3] << 24) | (long) (value[startIndex + 4] | value[startIndex + 5] << 8 | value[startIndex + 6] << 16 | value[startIndex + 7] << 24) << 32);
            return (long) ((uint) (value[startIndex + 4] << 24 | value[startIndex + 5] << 16 | value[startIndex + 6] << 8 | (int) value[startIndex + 7]) | (long) (value[startIndex] << 24 | value[startIndex + 1] << 16 | value[startIndex + 2] << 8 | (int) value[startIndex + 3]) << 32);
        }

        public static ushort ToUInt16(byte[] value, int startIndex)
        {
          // Reinterprets the signed read, so bytes FF FF give 65535 instead of -1.
          return (ushort) XlsBitConverter.ToInt16(value, startIndex);
        }

        public static uint ToUInt32(byte[] value, int startIndex)
        {
          return (uint) XlsBitConverter.ToInt32(value, startIndex);
        }

        public static ulong ToUInt64(byte[] value, int startIndex)
        {
          return (ulong) XlsBitConverter.ToInt64(value, startIndex);
        }

        public static bool ToBoolean(byte[] value, int startIndex)
        {
            // Any nonzero byte counts as true.
            return value[startIndex] != (byte)0;
        }
    }
}
