using System;

namespace JalvoRia.Xls
{
   class FormulateRCW : XlsBase
   {
      /// <summary>
      /// This is 8 bytes: two 2-byte rows and two 2-byte columns.
      /// </summary>
      internal const Byte RECORD_SIZE = 8;

      /// <summary>
      /// 参照している行
      /// </summary>
      internal UInt16 y1;
      internal UInt16 y2;
      /// <summary>
      /// 参照している列
      /// </summary>
      internal UInt16 x1;
      internal UInt16 x2;

      /// <summary>
      /// JalvoRia.Xls.FormulateRCW クラスのインスタンスを初期化します。
      /// </summary>
      public FormulateRCW()
      {
      }
   }
}
