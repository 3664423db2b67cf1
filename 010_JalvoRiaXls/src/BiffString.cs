/*
 * Holds a string as a 16-bit character count (cch), a flag byte (grbit) and the raw character
 * bytes (rgb), and converts it to and from a byte array laid out in that order.
 */
using System;
using System.IO;

namespace JalvoRia.Xls
{
	internal class BiffString
	{
        /// <summary>
        /// Size of the fixed part ahead of rgb: two bytes of cch plus one byte of grbit.
        /// </summary>
        internal const byte RECORD_SIZE = 3;

        #region フィールド

        internal UInt16 cch;
        internal byte grbit;
        internal byte[] rgb;

        #endregion

        #region データの取得と設定

        /// <summary>
        /// Writes cch, then grbit, then rgb. Returns null if any of these writes throws.
        /// </summary>
        internal byte[] GetBytes()
        {
            using (MemoryStream ms = new MemoryStream(RECORD_SIZE + rgb.Length))
            {
                try
                {
                    ms.Write(BitConverter.GetBytes(cch), 0, 2);
                    ms.WriteByte(grbit);
                    ms.Write(rgb, 0, rgb.Length);
                    return ms.ToArray();
                }
                catch
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Reads from offset 0. When grbit is 1 each character takes two bytes, otherwise one, so
        /// cch 5 copies 10 or 5 bytes. Input that is too short returns false, and cch and grbit may
        /// already have been overwritten.
        /// </summary>
        internal bool SetBytes(byte[] bytes)
        {
            try
            {
                int iW = 0;
                cch = XlsBitConverter.ToUInt16(bytes, iW);
                iW += 2;

                grbit = bytes[iW++];
                int size = (int)((grbit == 1) ? cch * 2 : cch);
                rgb = new byte[size];
                Array.Copy(bytes, iW, rgb, 0, size);

                return true;
            }
            catch
            {
                return false;
            }
        }

        #endregion

        #region インスタンスの複製

        /// <summary>
        /// Gives destination its own copy of rgb, so later edits to either array do not affect the
        /// other.
        /// </summary>
        internal void CopyTo(ref BiffString destination)
        {
            destination.cch = cch;
            destination.grbit = grbit;
            destination.rgb = new byte[rgb.Length];
            Array.Copy(rgb, destination.rgb, rgb.Length);
        }

        #endregion
    }
}
