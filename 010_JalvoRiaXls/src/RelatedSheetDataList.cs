/*
 * Groups per-sheet working state: a start and an end point wrapped in RefValue, two linked record
 * lists, one key-indexed list and a name table, each created once when the object is built.
 */
using System;

namespace JalvoRia.Xls
{
   class RelatedSheetDataList
   {
      internal RefValue<Int32> sPoint = new RefValue<Int32>();          /* ポイント開始 */
      internal RefValue<Int32> ePoint = new RefValue<Int32>();          /* ポイント終了 */
      internal XlsList list00e5 = new XlsList();        /* MERGE CELL用のテーブル */
      internal XlsList list007d = new XlsList();        /* ベースの横軸テーブル */
      internal XlsListEs list0208 = new XlsListEs();    /* ベースの縦軸テーブル */
      internal XlsVarName xlsVarName = new XlsVarName();   /* Formula用Calcの保存テーブル */

      public RelatedSheetDataList()
      {
      }
   }
}
