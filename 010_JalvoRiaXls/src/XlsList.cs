/*
 * Keeps records in a singly linked list of XlsListNode, with firstNode as the head and appendNode
 * as the tail that appends attach to. One read cursor is shared by all read methods: Top sets
 * nextNode to the head, and each Read or SortedRead shifts prevNode, nowNode and nextNode one step
 * along. dataSize and dataCount change on every add and delete, each record counting its length
 * plus ID_LEN. SortedAppend keeps nodes ordered by a packed position key, replaces records with
 * the same key, and splits a MULBLANK or MULRK run when a new cell falls inside it.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace JalvoRia.Xls
{
   /// <summary>
   /// XlsListクラスです。
   /// </summary>
   class XlsList : XlsDisposable
   {
      /// <summary>
      /// レコード識別子の長さ
      /// </summary>
      internal const Int32 ID_LEN = 4;

      /// <summary>
      /// ソートモードのレコードの長さ
      /// </summary>
      internal const Int32 SORT_S = 8;

      /// <summary>
      /// 先頭のノードへのリンク
      /// </summary>
      internal XlsListNode firstNode;

      /// <summary>
      /// 追加時の参照ノードへのリンク
      /// </summary>
      internal XlsListNode appendNode;

      /// <summary>
      /// 次のノードへのリンク
      /// </summary>
      internal XlsListNode nextNode;

      /// <summary>
      /// 現在のノードへのリンク
      /// </summary>
      internal XlsListNode nowNode;

      /// <summary>
      /// 前のノードへのリンク
      /// </summary>
      internal XlsListNode prevNode;

      /// <summary>
      /// ノード数
      /// </summary>
      internal Int32 dataCount;

      /// <summary>
      /// データのサイズ
      /// </summary>
      internal Int32 dataSize;

      public XlsList()
      {
      }

      /// <summary>
      /// Disposing only drops the links through Clear; a second call does nothing because disposed
      /// is already set.
      /// </summary>
      protected override void Dispose(Boolean disposing)
      {
         if (!disposed)
         {
            if (disposing)
            {
               Clear();
            }
            disposed = true;
         }
      }

      /// <summary>
      /// Appends a record with no payload; the node's data stays null because the node constructor
      /// skips a null array.
      /// </summary>
      internal Int32 Append(Int16 id)
      {
         return Append(id, 0, null);
      }

      /// <summary>
      /// The 16-bit value becomes a two-byte payload in the machine's byte order.
      /// </summary>
      internal Int32 Append(Int16 id, Int16 data)
      {
         return Append(id, 2, BitConverter.GetBytes(data));
      }

      internal Int32 Append(Int16 id, Int16 len, Byte[] data)
      {
         return Append(id, len, data, 0);
      }

      /// <summary>
      /// Copies len bytes from data at index into a new node and links it after appendNode. The
      /// first append also sets firstNode and nextNode, so reading can start without a Top call.
      /// nowNode is overwritten with the new node, so the next Read moves it into prevNode. Always
      /// returns 0.
      /// </summary>
      internal Int32 Append(Int16 id, Int16 len, Byte[] data, Int32 index)
      {
         // The node always allocates len bytes but copies only what the source holds after index,
         // so a short source leaves zero bytes at the end.
         nowNode = new XlsListNode(data, index, len);
         nowNode.id = id;
         nowNode.len = len;
         nowNode.nextNode = null;
         if (firstNode == null)
         {
            firstNode = nextNode = nowNode;
         }
         if (appendNode != null)
         {
            appendNode.nextNode = nowNode;
         }
         // Example: a record with len 6 adds 10 to dataSize.
         dataSize += len + ID_LEN;
         dataCount++;
         appendNode = nowNode;
         return 0;
      }

      /// <summary>
      /// Copies len bytes of data into a new node, then links it after prev, or at the head when
      /// prev is null, through AddRecord.
      /// </summary>
      internal Int32 Add(XlsListNode prev, Int16 id, Int16 len, Byte[] data)
      {
         nowNode = new XlsListNode(data, 0, len);
         nowNode.id = id;
         nowNode.len = len;
         return AddRecord(prev, nowNode);
      }

      /// <summary>
      /// Resets only nextNode; prevNode and nowNode keep their values until the next Read moves
      /// them.
      /// </summary>
      internal virtual void Top()
      {
         nextNode = firstNode;
      }

      /// <summary>
      /// This base version ignores the coordinates and simply rewinds to the head.
      /// </summary>
      internal virtual void Top(Int32 sx, Int32 sy)
      {
         Top();
      }

      internal virtual void Top(Int32 sx, Int32 sy, ref XlsListNode prev)
      {
         Top();
      }

      /// <summary>
      /// Returns the node at the cursor and advances the cursor. It returns null once nextNode is
      /// null, and the cursor is then left unchanged.
      /// </summary>
      internal XlsListNode Read()
      {
         if (nextNode == null)
         {
            return null;
         }

         /* update the row pointers */
         prevNode = nowNode;
         nowNode = nextNode;
         nextNode = nextNode.nextNode;

         return nowNode;
      }

      /// <summary>
      /// レコードを取得します。
      /// </summary>
      internal Int32 Read(ref Int16 id, ref Int16 len, ref Byte[] data)
      {
         // data is the node's own array, not a copy, so changing it changes the stored record. The
         // method returns -1 at the end of the list and 0 when a record was read.
         if (nextNode == null)
         {
            return -1;
         }
         id = nextNode.id;
         len = nextNode.len;
         data = nextNode.data;
         /* update the row pointers */
         prevNode = nowNode;
         nowNode = nextNode;
         nextNode = nextNode.nextNode;

         return 0;
      }

      /// <summary>
      /// Links newNode after prev, or makes it the head when prev is null, and adds it to the
      /// totals. The tail moves only when the node goes after the current tail or when the list had
      /// no tail yet. Unlike Append, this never sets nextNode, so a list built this way needs Top
      /// before reading.
      /// </summary>
      internal virtual Int32 AddRecord(XlsListNode prev, XlsListNode newNode)
      {
         dataSize += newNode.len + ID_LEN;
         dataCount++;
         if (prev != null)
         {
            /*
             * リストの途中に追加
             */
            newNode.nextNode = prev.nextNode;
            prev.nextNode = newNode;
            if (prev == appendNode)
            {
               appendNode = newNode;
            }
         }
         else
         {
            /*
             * 先頭に追加
             */
            newNode.nextNode = firstNode;
            firstNode = newNode;
         }
         if (appendNode == null)
         {
            appendNode = newNode;
         }
         // The cursor's current node is left on the new record.
         nowNode = newNode;
         return 0;
      }
      /// <summary>
      /// Callers pass readNode as the node that currently follows prev, so newNode ends up between
      /// the two.
      /// </summary>
      internal virtual Int32 InsertRecord(XlsListNode prev, XlsListNode readNode, XlsListNode newNode)
      {
         newNode.nextNode = readNode;
         return AddRecord(prev, newNode);
      }
      /// <summary>
      /// Unlinks deleteNode, given the node before it, or given null when deleteNode is the head.
      /// Removing the tail makes prev the new tail, which is null when the only node goes. nowNode
      /// becomes prev, and nextNode is not touched.
      /// </summary>
      internal virtual Int32 DeleteRecord(XlsListNode deleteNode, XlsListNode prev)
      {
         dataSize -= deleteNode.len + ID_LEN;
         dataCount--;
         if (prev != null)
         {
            prev.nextNode = deleteNode.nextNode;
         }
         else
         {
            firstNode = deleteNode.nextNode;
         }
         if (deleteNode == appendNode)
         {
            appendNode = prev;
         }
         nowNode = prev;
         return 0;
      }

      internal XlsListNode CreateRecord(Int16 id, Int16 len, Byte[] data, UInt16 sy, Int16 sx, Int16 ex, Int16 dataLength)
      {
         return CreateRecord(id, len, data, 0, sy, sx, ex, dataLength);
      }

      /// <summary>
      /// Builds an unlinked node whose pos key orders by row first, then sx, then the low byte of
      /// ex. The buffer has dataLength bytes when that is positive and len bytes otherwise. The
      /// node's len is dataLength, while slen keeps the len passed in and sid the id.
      /// </summary>
      internal XlsListNode CreateRecord(Int16 id, Int16 len, Byte[] data, Int32 index, UInt16 sy, Int16 sx, Int16 ex, Int16 dataLength)
      {
         XlsListNode node = new XlsListNode(data, index, (dataLength > 0 ? dataLength : len));
         // Example: sy 3, sx 2 and ex 5 give pos 0x00030205.
         UInt32 pos = (UInt32)sy << 16 | ((UInt32)sx << 8) | ((UInt32)(ex & 0x00FF));
         node.nextNode = null;
         node.id = id;
         node.len = dataLength;
         node.pos = pos;
         node.sid = id;
         node.slen = len;
         node.sx = (UInt16)sx;
         node.sy = sy;
         return node;
      }

      internal virtual Int32 SortedAppend(Int16 id, Int16 len, Byte[] data, UInt16 sy, Int16 sx, Int16 ex, Int32 last, Int16 dataLength)
      {
         return SortedAppend(id, len, data, 0, sy, sx, ex, last, dataLength);
      }

      /// <summary>
      /// Inserts a record in ascending pos order and returns 0, or -1 when no node was built.
      /// dataLength is raised to at least len so the buffer holds the whole record. A nonzero last
      /// appends at the tail without searching, and the list stays ordered only if such keys arrive
      /// in ascending order.
      /// </summary>
      internal virtual Int32 SortedAppend(Int16 id, Int16 len, Byte[] data, Int32 index, UInt16 sy, Int16 sx, Int16 ex, Int32 last, Int16 dataLength)
      {
         if (dataLength < len)
         {
            dataLength = len;
         }
         XlsListNode newNode = CreateRecord(id, len, data, index, sy, sx, ex, dataLength);
         if (newNode == null)
         {
            return -1;
         }
         UInt32 newPos = newNode.pos;

         if (last != 0)
         {
            return AddRecord(appendNode, newNode);
         }

         // 入れるべき位置を検索する
         XlsListNode prev = null;
         XlsListNode read = null;
         // The scan below walks from firstNode itself; this call only rewinds the shared read
         // cursor.
         Top();
         // Checks each node in order of three rules. A MULBLANK or MULRK on the same row whose
         // column span contains sx is split. A node with id 0x0208 on the same row is replaced.
         // Otherwise the first node whose key is not smaller than the new key marks the insertion
         // point.
         for (read = firstNode; read != null; read = read.nextNode)
         {
            UInt32 position = read.pos;
            if ((sy == read.sy))
            {
               if ((read.id == XlsConst.MULBLANK) || (read.id == XlsConst.MULRK))
               {
                  // The span is unpacked from pos, with bits 8–15 holding the first column and
                  // bits 0–7 the last. Example: pos 0x00030205 spans columns 2 to 5, so sx 4
                  // triggers a split.
                  Int16 dex = (Int16)((position >> 8) & 0x00FF);
                  Int16 wex = (Int16)(position & 0x00FF);
                  if (sx >= dex && sx <= wex)
                  {
                     return SeparateRecord(read.id, prev, read, newNode, sx, sy, dex, wex);
                  }
               }
            }
            if (sy == read.sy && read.id == 0x0208)
            {
               // 同一行を参照した場合は、古いほうを削除して新しいほうを追加する
               DeleteRecord(read, prev);
               AddRecord(prev, newNode);
               return 0;
            }

            if (newPos <= position)
            {
               if (newPos == position)
               {
                  // On an equal key, a COLINFO node with sx of 256 or more is kept and the new
                  // node is inserted in front of it instead of replacing it.
                  if (read.id != XlsConst.COLINFO || read.sx < 256)
                  {
                     // 同一セルを参照した場合は、古いほうを削除して新しいほうを追加する
                     DeleteRecord(read, prev);
                     AddRecord(prev, newNode);
                     return 0;
                  }
               }
               // 入れるべき位置が見つかったので位置posに入れる
               return InsertRecord(prev, read, newNode);
            }
            prev = read;
         }
         // Reached when every key is smaller or the list is empty; with no tail, AddRecord makes
         // the node the head.
         return AddRecord(appendNode, newNode);
      }

      /// <summary>
      /// Peeks at the node the next read would return, without moving the cursor.
      /// </summary>
      internal XlsListNode GetNode()
      {
         return nextNode;
      }

      /// <summary>
      /// Steps the cursor like Read but returns the node after the new current one. nextNode is
      /// dereferenced directly, so it must be non-null on entry.
      /// </summary>
      internal XlsListNode SortedRead()
      {
         /* update the row pointers */
         prevNode = nowNode;
         nowNode = nextNode;
         nextNode = nextNode.nextNode;
         return nextNode;
      }

      internal Int32 SortedRead(ref Int16 id, ref Int16 len, ref Byte[] data, Int32 direct)
      {
         // Takes the same cursor step as the ref form of Read and returns -1 at the end.
         if (nextNode == null)
         {
            return -1;
         }
         id = nextNode.id;
         len = nextNode.len;
         data = nextNode.data;
         /* update the row pointers */
         prevNode = nowNode;
         nowNode = nextNode;
         nextNode = nextNode.nextNode;

         return 0;
      }

      /// <summary>
      /// Also returns sid and slen, the id and length the record was created with, which
      /// CreateRecord keeps apart from len when dataLength differs.
      /// </summary>
      internal Int32 SortedRead(ref Int16 id, ref Int16 len, ref Int16 sid, ref Int16 slen, ref Byte[] data, Int32 direct)
      {
         if (nextNode == null)
         {
            return -1;
         }
         id = nextNode.id;
         len = nextNode.len;
         data = nextNode.data;
         sid = nextNode.sid;
         slen = nextNode.slen;
         /* update the row pointers */
         prevNode = nowNode;
         nowNode = nextNode;
         nextNode = nextNode.nextNode;
         return 0;
      }

      /// <summary>
      /// Splits the run record read, which covers columns dsx to dex on row sy, around column sx.
      /// It inserts a left piece for dsx to sx-1, the new node at sx and a right piece for sx+1 to
      /// dex, then unlinks the old run. Example: a MULBLANK run over columns 2–5 with sx 4 becomes
      /// a MULBLANK for columns 2–3, the new cell, and a single BLANK for column 5.
      /// </summary>
      internal Int32 SeparateRecord(Int16 id, XlsListNode prev, XlsListNode read, XlsListNode newNode, Int16 sx, UInt16 sy, Int16 dsx, Int16 dex)
      {
         XlsListNode node = null;
         Int16 count;
         Int16 wsx;
         Int16 wex;
         Int32 index = 0;

         /* 途中BLANKの作成 */
         count = (Int16)(sx - dsx);
         wsx = dsx;
         wex = (Int16)(dsx + count - 1);
         if (count > 0)
         {
            if (id == XlsConst.MULBLANK)
            {
               node = CreateMULBLANK(count, read, index, sy, wsx, wex);
            }
            else
            {
               node = CreateMULRK(count, read, index, sy, wsx, wex);
            }

            if (node == null)
            {
               return -1;
            }
            InsertRecord(prev, read, node);
            prev = node;
         }
         /* 新しい領域を挿入 */
         InsertRecord(prev, read, newNode);
         // Each insert goes after the previous piece, so prev always holds the last inserted node
         // and read still follows all of them.
         prev = newNode;
         /* 途中BLANKの作成 */
         count = (Int16)(dex - sx);
         wsx = (Int16)(sx + 1);
         wex = dex;
         // index is the byte offset of column wsx within the per-column entries, two bytes per
         // column; for example, wsx 5 and dsx 2 give 6. CreateMULRK gets it times three because RK
         // entries are six bytes wide.
         index = (wsx - dsx) * 2;
         if (count > 0)
         {
            if (id == XlsConst.MULBLANK)
            {
               node = CreateMULBLANK(count, read, index, sy, wsx, wex);
            }
            else
            {
               node = CreateMULRK(count, read, index * 3, sy, wsx, wex);
            }

            if (node == null)
            {
               return -1;
            }
            InsertRecord(prev, read, node);
            prev = node;
         }
         /* 古いデータを削除 */
         return DeleteRecord(read, prev);
      }

      /// <summary>
      /// Copies count two-byte entries from readNode, starting at byte 4 + index, into a new record
      /// laid out as row, first column, entries and, for more than one column, the last column. A
      /// single column becomes a BLANK of length 6. Example: count 2 gives a MULBLANK of length 10
      /// with the last column at bytes 8–9.
      /// </summary>
      internal XlsListNode CreateMULBLANK(Int16 count, XlsListNode readNode, Int32 index, UInt16 sy, Int16 wsx, Int16 wex)
      {
         Int16 id = XlsConst.BLANK;
         Int16 len = 6;
         if (count > 1)
         {
            id = XlsConst.MULBLANK;
            len = (Int16)(6 + count * 2);
         }
         // CreateRecord fills the buffer from the start of readNode.data, but every byte of it is
         // rewritten below.
         XlsListNode mulblankxry = CreateRecord(id, len, readNode.data, sy, wsx, wex, len);
         if (mulblankxry == null)
         {
            return null;
         }
         Array.Copy(BitConverter.GetBytes((Int16)sy), 0, mulblankxry.data, 0, 2);       /* Row */
         Array.Copy(BitConverter.GetBytes((Int16)wsx), 0, mulblankxry.data, 2, 2);      /* First Column */
         for (Int32 i = 0; i < count * 2; i += 2)
         {
            Array.Copy(readNode.data, i + 4 + index, mulblankxry.data, i + 4, 2);
         }
         if (count > 1)
         {
            Array.Copy(BitConverter.GetBytes((Int16)wex), 0, mulblankxry.data, 4 + count * 2, 2);       /* Last Column */
         }

         return mulblankxry;
      }

      /// <summary>
      /// Uses the same scheme with six-byte entries. One column gives an RK of length 10; otherwise
      /// it builds a MULRK of 6 + 6 × count bytes whose last column sits at offset 4 + 6 × count.
      /// Example: count 3 gives length 24 with the last column at bytes 22–23.
      /// </summary>
      internal XlsListNode CreateMULRK(Int16 count, XlsListNode readNode, Int32 index, UInt16 sy, Int16 wsx, Int16 wex)
      {
         Int16 id = XlsConst.RK;
         Int16 len = 10;

         if (count > 1)
         {
            id = XlsConst.MULRK;
            len = (Int16)(6 + count * 6);
         }
         XlsListNode mulrkxry = CreateRecord(id, len, readNode.data, sy, wsx, wex, len);
         if (mulrkxry == null)
         {
            return null;
         }
         Array.Copy(BitConverter.GetBytes((Int16)sy), 0, mulrkxry.data, 0, 2);  /* Row */
         Array.Copy(BitConverter.GetBytes((Int16)wsx), 0, mulrkxry.data, 2, 2); /* First Column */
         for (Int32 i = 0; i < count * 6; i += 6)
         {
            Array.Copy(readNode.data, i + 4 + index, mulrkxry.data, i + 4, 6);
         }
         if (count > 1)
         {
            Array.Copy(BitConverter.GetBytes((Int16)wex), 0, mulrkxry.data, 4 + count * 3 * 2, 2); /* Last Column  */
         }

         return mulrkxry;
      }

      /// <summary>
      /// SST フォント追加
      /// </summary>
      internal Int32 FontAppend(Int16 id, Int16 len, Byte[] data, Int16 max)
      {
         // Links a new tail node exactly as Append does, always copying from the start of data.
         nowNode = new XlsListNode(data, 0, len);
         if (appendNode != null)
         {
            appendNode.nextNode = nowNode;
         }
         nowNode.id = id;
         nowNode.len = len;
         if (firstNode == null)
         {
            firstNode = nextNode = nowNode;
         }

         dataSize += len + ID_LEN;
         dataCount++;
         appendNode = nowNode;
         return 0;
      }

      /// <summary>
      /// グラフイメージの追加
      /// </summary>
      internal Int32 ImageAppend(Int16 id, Int16 len, Byte[] data, UInt32 count, Int32 no, Int32 last, Int16 dataLength)
      {
         // count packs two values: its low 16 bits become the row sy, its high bits become ex, and
         // no becomes sx. Example: count 0x00020007 with no 1 gives sy 7, sx 1, ex 2 and pos
         // 0x00070102.
         UInt16 sy;
         Int16 sx;
         Int16 ex;
         if (dataLength < len)
         {
            dataLength = len;
         }
         sy = (UInt16)(count & 0x0000ffff);
         sx = (Int16)no;
         ex = (Int16)(count >> 16);

         XlsListNode writeNode = CreateRecord(id, len, data, sy, sx, ex, dataLength);

         if (writeNode == null)
         {
            return -1;
         }
         UInt32 newPos = writeNode.pos;

         if (last != 0)
         {
            return AddRecord(appendNode, writeNode);
         }

         // 入れるべき位置を検索する
         XlsListNode prev = null;
         XlsListNode read = null;
         for (read = firstNode; read != null; read = read.nextNode)
         {
            UInt32 position = read.pos;
            // sx and ex are reused here for bits 8–15 and 16–23 of each existing key, that is its
            // no and the low byte of its row. A node that matches on both with id 0x01B6 or 0x003C
            // is replaced whatever the rest of its key holds.
            sx = (Int16)((position >> 8) & 0x00FF);
            ex = (Int16)((position >> 16) & 0x00FF);
            if (sy == ex && (Int16)no == sx)
            {
               if ((read.id == 0x01B6) || (read.id == 0x003C))
               {
                  DeleteRecord(read, prev);
                  AddRecord(prev, writeNode);
                  return 0;
               }
            }
            // Otherwise this is the same ordered insert as SortedAppend: an equal key is always
            // replaced, and a larger key marks the insertion point.
            if (newPos <= position)
            {
               if (newPos == position)
               {
                  DeleteRecord(read, prev);
                  AddRecord(prev, writeNode);
                  return 0;
               }
               // 入れるべき位置が見つかったので位置posに入れる
               return InsertRecord(prev, read, writeNode);
            }
            prev = read;
         }

         return AddRecord(appendNode, writeNode);
      }

      /// <summary>
      /// Copies list into this one, emptying this list first unless appendMode is set. Sort mode
      /// clones each node with CopyTo, keeping pos, sid, slen and the other sort fields; otherwise
      /// only id, len and data pass through Append. Both branches move the source list's read
      /// cursor to its end.
      /// </summary>
      internal void Copy(XlsList list, Boolean sortMode, Boolean appendMode)
      {
         if (!appendMode)
         {
            Clear();
         }
         Int16 id = 0;
         Int16 len = 0;
         Byte[] data = null;
         if (sortMode)
         {
            for (list.nextNode = list.firstNode; list.nextNode != null; )
            {
               XlsListNode readNode = list.nextNode;
               list.nextNode = list.nextNode.nextNode;
               XlsListNode copyNode = new XlsListNode();
               // The clone gets its own data array; the nextNode link copied from the source is
               // replaced when AddRecord relinks the clone.
               readNode.CopyTo(ref copyNode);
               AddRecord(appendNode, copyNode);
            }
         }
         else
         {
            list.Top();
            while (list.Read(ref id, ref len, ref data) == 0)
            {
               Append(id, len, data);
            }
         }
      }

      /// <summary>
      /// Drops the head, tail and cursor links and zeroes both counters without visiting the nodes.
      /// </summary>
      internal virtual void Clear()
      {
         // レコード情報をクリア
         dataSize = 0;
         dataCount = 0;
         firstNode = appendNode = nextNode = nowNode = null;
         prevNode = null;
      }
   }
}
