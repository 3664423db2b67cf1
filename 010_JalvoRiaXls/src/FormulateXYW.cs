/*
 * Reads and writes an eight-byte range reference: two 16-bit rows first, then a column byte and an
 * abs byte for each of the two corners. SetBytes runs the base SetBytes and then decodes y1, y2,
 * x1, abs1, x2 and abs2 from the start index. GetBytes emits them in exactly that order, so the
 * two methods mirror each other. Failures show up as false from SetBytes or null from GetBytes.
 */
using System;
using System.Text;
using System.IO;

namespace JalvoRia.Xls
{
   class FormulateXYW : XlsBase
   {
      /// <summary>
      /// Matches the 2 + 2 + 1 + 1 + 1 + 1 bytes that GetBytes writes and SetBytes reads.
      /// </summary>
      internal const Byte RECORD_SIZE = 8;

      internal UInt16 y1;
      internal UInt16 y2;
      internal Byte x1;
      internal Byte abs1;
      internal Byte x2;
      internal Byte abs2;

      /// <summary>
      /// JalvoRia.Xls.FormulateXYW クラスのインスタンスを初期化します。
      /// </summary>
      public FormulateXYW()
      {
      }

      /// <summary>
      /// JalvoRia.Xls.FormulateXYW クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      public FormulateXYW(Byte[] bytes)
      {
         SetBytes(bytes);
      }

      /// <summary>
      /// JalvoRia.Xls.FormulateXYW クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      /// <param name="index">先頭位置</param>
      public FormulateXYW(Byte[] bytes, Int32 index)
      {
         SetBytes(bytes, index);
      }

      /// <summary>
      /// バイト配列に変換して返します。
      /// </summary>
      internal override Byte[] GetBytes()
      {
         using (MemoryStream stream = new MemoryStream(RECORD_SIZE))
         {
            try
            {
               // Both rows come before any column, so y2 occupies bytes 2–3 and x1 byte 4, not y1
               // followed by x1.
               stream.Write(BitConverter.GetBytes(y1), 0, 2);
               stream.Write(BitConverter.GetBytes(y2), 0, 2);
               stream.WriteByte(x1);
               stream.WriteByte(abs1);
               stream.WriteByte(x2);
               stream.WriteByte(abs2);
               return stream.ToArray();
            }
            catch
            {
               return null;
            }
         }
      }

      /// <summary>
      /// バイト配列からこのオブジェクトの値をセットします。
      /// </summary>
      internal override Boolean SetBytes(Byte[] bytes)
      {
         return SetBytes(bytes, 0);
      }

      /// <summary>
      /// バイト配列ら指定した位置からこのオブジェクトの値をセットします。
      /// </summary>
      internal override Boolean SetBytes(Byte[] bytes, Int32 index)
      {
         // The base result is ignored; only the decode below decides whether true or false is
         // returned.
         base.SetBytes(bytes, index);
         try
         {
            // Offsets from index are y1 at 0, y2 at 2, x1 at 4, abs1 at 5, x2 at 6 and abs2 at 7.
            // A short array throws inside the try and yields false, and fields read before the
            // throw keep their new values.
            y1 = XlsBitConverter.ToUInt16(bytes, index);
            index += 2;
            y2 = XlsBitConverter.ToUInt16(bytes, index);
            index += 2;
            x1 = bytes[index++];
            abs1 = bytes[index++];
            x2 = bytes[index++];
            abs2 = bytes[index];
            return true;
         }
         catch
         {
            return false;
         }
      }
   }
}
