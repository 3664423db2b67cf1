/*
 * Reads and writes a four-byte cell reference made of a 16-bit row, then one byte for the column
 * and one byte named abs. Both byte-array constructors forward to SetBytes, which runs the base
 * SetBytes and then decodes the fields in order from the given start index. GetBytes writes the
 * same fields back in the same order, so a decode followed by an encode keeps the layout. Errors
 * come back as return values rather than exceptions: SetBytes returns false and GetBytes returns
 * null.
 */
using System;
using System.Text;
using System.IO;

namespace JalvoRia.Xls
{
   class FormulateXY : XlsBase
   {
      /// <summary>
      /// レコードのサイズ
      /// </summary>
      internal const Byte RECORD_SIZE = 4;

      /// <summary>
      /// 参照している行
      /// </summary>
      internal UInt16 y;
      /// <summary>
      /// 参照している列
      /// </summary>
      internal Byte x;
      internal Byte abs;

      /// <summary>
      /// JalvoRia.Xls.FormulateXY クラスのインスタンスを初期化します。
      /// </summary>
      public FormulateXY()
      {
      }

      /// <summary>
      /// JalvoRia.Xls.FormulateXY クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      public FormulateXY(Byte[] bytes)
      {
         SetBytes(bytes);
      }

      /// <summary>
      /// JalvoRia.Xls.FormulateXY クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      /// <param name="index">先頭位置</param>
      public FormulateXY(Byte[] bytes, Int32 index)
      {
         SetBytes(bytes, index);
      }

      /// <summary>
      /// バイト配列に変換します。
      /// </summary>
      internal override Byte[] GetBytes()
      {
         // The capacity RECORD_SIZE matches the 2 + 1 + 1 bytes written below.
         using (MemoryStream stream = new MemoryStream(RECORD_SIZE))
         {
            try
            {
               // Only two bytes of the BitConverter output are written, which is the whole UInt16,
               // in the machine's byte order.
               stream.Write(BitConverter.GetBytes(y), 0, 2);
               stream.WriteByte(x);
               stream.WriteByte(abs);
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
      /// <param name="bytes">バイト列</param>
      internal override Boolean SetBytes(Byte[] bytes)
      {
         return SetBytes(bytes, 0);
      }

      /// <summary>
      /// FormulateXYクラスのメンバを設定します。
      /// </summary>
      /// <param name="bytes">データ</param>
      /// <param name="index">開始位置</param>
      internal override Boolean SetBytes(Byte[] bytes, Int32 index)
      {
         // The base call runs before decoding and its result is ignored, so only the decode below
         // decides the return value.
         base.SetBytes(bytes, index);
         try
         {
            // Fields are read at index, index + 2 and index + 3. An array shorter than index + 4
            // makes the indexer throw, and the catch turns that into false while any field already
            // read keeps its new value.
            this.y = XlsBitConverter.ToUInt16(bytes, index);
            index += 2;
            this.x = bytes[index++];
            this.abs = bytes[index];
            return true;
         }
         catch
         {
            return false;
         }
      }
   }
}
