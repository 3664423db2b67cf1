/*
 * Holds one XlsList record: its id, length and payload, a link to the following node, and the
 * sort-mode fields (pos key, sid, slen, sy, sx) that the sorted methods set and compare. The
 * constructors copy the given bytes into a fresh array. GetBytes serialises the record, and CopyTo
 * clones it into another node.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;

namespace JalvoRia.Xls
{
   /// <summary>
   /// XlsListNodeクラスです。
   /// </summary>
   class XlsListNode
   {
      /// <summary>
      /// 次のノードへのリンク
      /// </summary>
      internal XlsListNode nextNode;
      /// <summary>
      /// 識別子
      /// </summary>
      internal Int16 id;
      /// <summary>
      /// データのサイズ
      /// </summary>
      internal Int16 len;
      /// <summary>
      /// データ
      /// </summary>
      internal Byte[] data;

      /// <summary>
      /// ソートモードで調べた位置のキー
      /// </summary>
      internal uint pos;
      /// <summary>
      /// ソートモードで調べた開始領域の識別子
      /// </summary>
      internal Int16 sid;
      /// <summary>
      /// ソートモードで調べた開始領域のデータ長
      /// </summary>
      internal Int16 slen;
      /// <summary>
      /// ソートモードで調べた正方形の左上セルの行
      /// </summary>
      internal UInt16 sy;
      /// <summary>
      /// ソートモードで調べた正方形の左上セルの列
      /// </summary>
      internal UInt16 sx;

      /// <summary>
      /// XLSフォーマットの同一行を繋げたリスト
      /// </summary>
      internal XlsListNode xlsNode;

      /// <summary>
      /// JalvoRia.Xls.XlsListNode クラスのインスタンスを初期化します。
      /// </summary>
      public XlsListNode()
      {
      }

      /// <summary>
      /// JalvoRia.Xls.XlsListNode クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      public XlsListNode(Byte[] bytes)
      {
         // A null source leaves data null.
         if (bytes != null)
         {
            data = new Byte[bytes.Length];
            bytes.CopyTo(data, 0);
         }
      }

      /// <summary>
      /// JalvoRia.Xls.XlsListNode クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      /// <param name="index">先頭位置</param>
      public XlsListNode(Byte[] bytes, Int32 index)
      {
         if (bytes != null)
         {
            // Copies everything from index to the end of bytes.
            data = new Byte[bytes.Length - index];
            Array.Copy(bytes, index, data, 0, bytes.Length - index);
         }
      }

      /// <summary>
      /// JalvoRia.Xls.XlsListNode クラスのインスタンスを初期化します。
      /// </summary>
      /// <param name="bytes">初期化に使用するデータ</param>
      /// <param name="index">先頭位置</param>
      /// <param name="len">データ長</param>
      public XlsListNode(Byte[] bytes, Int32 index, Int32 len)
      {
         // The buffer always has len bytes, but only as many bytes as remain after index are
         // copied. Example: len 10 with a 6-byte source and index 0 copies 6 bytes and leaves 4
         // zero bytes.
         if (bytes != null)
         {
            data = new Byte[len];
            len = System.Math.Min(len, bytes.Length - index);
            Array.Copy(bytes, index, data, 0, len);
         }
      }

      /// <summary>
      /// 配列に変換して返します。
      /// </summary>
      /// <param name="sortMode">ソートモードFlag</param>
      /// <returns>配列に変換されたリスト</returns>
      internal Byte[] GetBytes(bool sortMode)
      {
         // Writes id and len, then pos, sid and slen in sort mode, then len bytes of data, so the
         // capacity is 4 or 12 header bytes plus len. A stream error, such as len exceeding data,
         // returns null.
         using (MemoryStream stream = new MemoryStream(len + (sortMode ? 12 : 4)))
         {
            try
            {
               stream.Write(BitConverter.GetBytes(id), 0, 2);
               stream.Write(BitConverter.GetBytes(len), 0, 2);
               if (sortMode)
               {
                  stream.Write(BitConverter.GetBytes(pos), 0, 4);
                  stream.Write(BitConverter.GetBytes(sid), 0, 2);
                  stream.Write(BitConverter.GetBytes(slen), 0, 2);
               }
               if (data != null)
               {
                  stream.Write(data, 0, len);
               }
               return stream.ToArray();
            }
            catch
            {
               return null;
            }
         }
      }

      /// <summary>
      /// 自分のデータを指定したノードにコピーします。
      /// </summary>
      /// <param name="node">対象のノードを指定します。</param>
      public void CopyTo(ref XlsListNode node)
      {
         // Copies every field, including the nextNode and xlsNode links, so the target points at
         // the same neighbours. The payload goes into the target's own array, which is created at
         // the source's length when missing. An existing shorter array makes the copy throw.
         node.nextNode = nextNode;
         node.id = id;
         node.len = len;
         if (data != null)
         {
            if (node.data == null)
            {
               node.data = new Byte[data.Length];
            }
            data.CopyTo(node.data, 0);
         }
         node.pos = pos;
         node.sid = sid;
         node.slen = slen;
         node.sy = sy;
         node.sx = sx;
         node.xlsNode = xlsNode;
      }

   }
}
