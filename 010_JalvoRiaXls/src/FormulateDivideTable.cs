/*
 * Stores one table entry: a token byte, an additional size, a MatrixDivide value narrowed to a
 * byte, and a string, each kept as given.
 */
using System;

namespace JalvoRia.Xls
{
   /// <summary>
   /// フォーミュラ除算テーブルのアイテムです。
   /// </summary>
   class FormulateDivideTable
   {
      internal Byte token;
      internal Byte addSize;
      internal Byte divide;
      internal String s;

      public FormulateDivideTable(Byte token, Byte addSize, MatrixDivide divide, String s)
      {
         this.token = token;
         this.addSize = addSize;
         this.divide = (Byte)divide;
         this.s = s;
      }
   }
}
