using System;

namespace JalvoRia.Xls
{
   class FormulateRC : XlsBase
   {
      /// <summary>
      /// This is 4 bytes: a 2-byte row and a 2-byte column.
      /// </summary>
      internal const Byte RECORD_SIZE = 4;

      /// <summary>
      /// 参照している行
      /// </summary>
      internal UInt16 y;
      /// <summary>
      /// 参照している列
      /// </summary>
      internal UInt16 x;

      /// <summary>
      /// JalvoRia.Xls.FormulateRC クラスのインスタンスを初期化します。
      /// </summary>
      public FormulateRC()
      {
      }
   }
}
