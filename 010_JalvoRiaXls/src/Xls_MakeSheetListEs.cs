/*
 * Keeps records in ascending order of a 32-bit key, stored in a List rather than as linked nodes.
 * SortedAppend builds an XlsListEsNode through CreateAddress, then either appends it or finds its
 * slot with BinarySearch, replacing any node with the same key. Reading uses an index cursor: Top
 * sets nextIndex, and SortedRead returns the node there and advances. dataSize sums each node's
 * bytes field rather than len, and dataCount follows inserts and deletes.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;

namespace JalvoRia.Xls
{
   /// <summary>
   /// One record addressed by key; bytes carries the stored length used for size totals, and len
   /// the number of payload bytes.
   /// </summary>
   class XlsListEsNode
   {
      /// <summary>
      /// データの長さ
      /// </summary>
      internal const Byte RECORD_SIZE = 12;
      /// <summary>
      /// メモリアドレス
      /// </summary>
      internal UInt32 key;
      /// <summary>
      /// データの長さ
      /// </summary>
      internal UInt32 bytes;
      /// <summary>
      /// レコード識別子
      /// </summary>
      internal Int16 id;
      /// <summary>
      /// データの長さ
      /// </summary>
      internal Int16 len;
      /// <summary>
      /// データ
      /// </summary>
      internal Byte[] data;

      public XlsListEsNode()
      {
      }

      public XlsListEsNode(Byte[] bytes)
      {
         if (bytes != null)
         {
            data = new Byte[bytes.Length];
            bytes.CopyTo(data, 0);
         }
      }

      public XlsListEsNode(Byte[] bytes, Int32 index)
      {
         if (bytes != null)
         {
            data = new Byte[bytes.Length - index];
            Array.Copy(bytes, index, data, 0, bytes.Length - index);
         }
      }

      /// <summary>
      /// Unlike XlsListNode, the copy is not clipped to the source, so len beyond bytes.Length -
      /// index makes Array.Copy throw.
      /// </summary>
      public XlsListEsNode(Byte[] bytes, Int32 index, Int32 len)
      {
         if (bytes != null)
         {
            data = new Byte[len];
            Array.Copy(bytes, index, data, 0, len);
         }
      }

      internal Byte[] GetBytes()
      {
         // data.Length is read before the try, so a node without data throws here instead of
         // returning null. The output is a 12-byte header of key, bytes, id and len, followed by
         // len bytes of data.
         using (MemoryStream stream = new MemoryStream(RECORD_SIZE + data.Length))
         {
            try
            {
               stream.Write(BitConverter.GetBytes(key), 0, 4);        // key
               stream.Write(BitConverter.GetBytes(bytes), 0, 4);      // bytes
               stream.Write(BitConverter.GetBytes(id), 0, 2);         // id
               stream.Write(BitConverter.GetBytes(len), 0, 2);        // len
               stream.Write(data, 0, len);                            // data
               return stream.ToArray();
            }
            catch
            {
               return null;
            }
         }
      }

      /// <summary>
      /// このオブジェクトの値を指定したオブジェクトにコピーします。
      /// </summary>
      internal void CopyTo(ref XlsListEsNode destination)
      {
         // Copies the header fields and copies the payload into the destination's own array,
         // allocating one of the source's length when the destination has none.
         if (destination == null)
         {
            return;
         }
         destination.key = key;
         destination.bytes = bytes;
         destination.id = id;
         destination.len = len;
         if (destination.data == null)
         {
            destination.data = new Byte[data.Length];
         }
         data.CopyTo(destination.data, 0);
      }
   }

   class XlsListEs : XlsDisposable
   {
      /// <summary>
      /// 参照ノードへのリンク
      /// </summary>
      internal XlsListEsNode nowNode;

      internal Int32 dataSize;     // データバイト数
      internal Int32 dataCount;    // ノード数
      /// <summary>
      /// nowIndex is the slot SortedRead returned last, and nextIndex the slot it will return next.
      /// </summary>
      internal Int32 nowIndex;
      internal Int32 nextIndex;

      internal List<XlsListEsNode> nodeList = new List<XlsListEsNode>();

      public XlsListEs()
      {
      }

      protected override void Dispose(Boolean disposing)
      {
         if (!disposed)
         {
            if (disposing)
            {
               // nodeList becomes null, so any later call that uses the list throws.
               nodeList.Clear();
               nodeList = null;
            }
            disposed = true;
         }
      }

      /// <summary>
      /// Appends clones of all nodes to destination, keeping the nodes it already had. It then
      /// overwrites the destination's dataSize and dataCount with this list's totals.
      /// </summary>
      internal void CopyTo(ref XlsListEs destination)
      {
         if (destination == null)
         {
            return;
         }

         if (destination.nodeList == null)
         {
            destination.nodeList = new List<XlsListEsNode>();
         }

         for (Int32 i = 0; i < nodeList.Count; i++)
         {
            XlsListEsNode node = new XlsListEsNode();
            nodeList[i].CopyTo(ref node);
            destination.nodeList.Add(node);
         }

         destination.dataSize = dataSize;
         destination.dataCount = dataCount;
      }

      /// <summary>
      /// datalen is stored in bytes, which size totals and SortedRead report; len bytes of payload
      /// are copied from data at index.
      /// </summary>
      internal XlsListEsNode CreateAddress(UInt32 key, Int16 id, Int16 len, Byte[] data, Int32 index, Int16 datalen)
      {
         XlsListEsNode newNode = new XlsListEsNode(data, index, len);
         newNode.key = key;
         newNode.bytes = (UInt32)datalen;
         newNode.id = id;
         newNode.len = len;
         return newNode;
      }

      internal void AppendRecord(XlsListEsNode newNode)
      {
         InsertRecord(nodeList.Count, newNode);
      }

      /// <summary>
      /// A null node is still inserted and counted but adds nothing to dataSize.
      /// </summary>
      internal void InsertRecord(Int32 index, XlsListEsNode newNode)
      {
         nodeList.Insert(index, newNode);
         if (newNode != null)
         {
            dataSize += (Int32)newNode.bytes;
         }
         dataCount++;
      }

      /// <summary>
      /// Steps nextIndex back and removes that slot, which is the node SortedRead returned last, so
      /// the following read returns the node that moved into its place.
      /// </summary>
      internal void DeleteRecord()
      {
         DeleteRecord(--nextIndex);
      }

      internal void DeleteRecord(Int32 index)
      {
         // Indices at or past the end are ignored.
         if ((index < nodeList.Count))
         {
            dataSize -= (Int32)nodeList[index].bytes;
            dataCount--;
            nodeList.RemoveAt(index);
         }
      }

      internal void Top()
      {
         nextIndex = 0;
      }

      /// <summary>
      /// Places the cursor on the slot BinarySearch reports for key: the matching node, or where
      /// the key would be inserted. On an empty list the index stays 0.
      /// </summary>
      internal void Top(UInt32 key)
      {
         UInt32 index = 0;
         BinarySearch(key, ref index);
         nextIndex = (Int32)index;
      }

      internal Int32 SortedAppend(Int16 id, Int16 len, Byte[] data, UInt32 key, Int32 last, Int16 datalen)
      {
         return SortedAppend(id, len, data, 0, key, last, datalen);
      }

      /// <summary>
      /// Always returns 0 and leaves nowNode on the new node. A nonzero last appends without
      /// searching, so the order holds only if such keys arrive ascending.
      /// </summary>
      internal Int32 SortedAppend(Int16 id, Int16 len, Byte[] data, Int32 index, UInt32 key, Int32 last, Int16 datalen)
      {
         if (datalen < len)
         {
            datalen = len;
         }
         XlsListEsNode newNode = CreateAddress(key, id, len, data, index, datalen);
         nowNode = newNode;

         if (last != 0)
         {
            AppendRecord(newNode);
            return 0;
         }

         UInt32 i = 0;
         // 入れるべき位置を検索
         Boolean found = BinarySearch(key, ref i);
         // After deleting at i, slot i is where the replacement belongs, so the insert below puts
         // the new node where the old one was.
         if (found)
         {
            // 同一アドレスが見つかれば入れ替え
            DeleteRecord((Int32)i);
         }
         // ここで i は挿入位置を示している
         // 入れるべき位置が見つかったので位置posに入れる
         InsertRecord((Int32)i, newNode);

         return 0;
      }

      /// <summary>
      /// len receives the bytes field narrowed to Int16, not the node's len. data is the node's own
      /// array.
      /// </summary>
      internal Int32 SortedRead(ref Int16 id, ref Int16 len, ref Byte[] data, Int32 direct)
      {
         if (nextIndex >= nodeList.Count)
         {
            return -1;
         }
         else
         {
            nowIndex = nextIndex++;
            nowNode = nodeList[nowIndex];
            id = nowNode.id;
            len = (Int16)nowNode.bytes;
            data = nowNode.data;
            return 0;
         }
      }

      /// <summary>
      /// Reports whether a node with exactly this key sits at the slot BinarySearch returns.
      /// </summary>
      private Boolean Start(UInt32 key, ref UInt32 index)
      {
         if (nodeList.Count == 0)
         {
            return false;
         }
         BinarySearch(key, ref index);
         XlsListEsNode pNode = nodeList[(Int32)index];
         if (pNode != null)
         {
            if (pNode.key == key)
            {
               return true;
            }
         }
         return false;
      }

      /// <summary>
      /// Searches the half-open range [left, right). It returns true with index on a node holding
      /// key, or false with index at the insertion point. Example: with keys 10, 20, 30 and key 25,
      /// slot 1 (20 &lt; 25) sets left to 1 and slot 2 (30 &gt; 25) sets right to 2. The loop then
      /// stops at slot 1, and since 20 &lt; 25 it returns index 2 and false.
      /// </summary>
      private Boolean BinarySearch(UInt32 key, ref UInt32 index)
      {
         if (nodeList.Count == 0)
         {
            return false;           // 0-Dimensionの配列なら中断
         }

         Int32 left = 0;
         Int32 right = nodeList.Count;
         index = (UInt32)((right + left) / 2);
         while ((Int32)index != left)
         {
            UInt32 now = nodeList[(Int32)index].key;
            if (now < key)
            {
               left = (Int32)index;
            }
            else if (now > key)
            {
               right = (Int32)index;
            }
            else
            {
               return true;
            }
            index = (UInt32)((right + left) / 2);
         }
         // Once the range is one slot wide, that slot decides: an equal key is a hit, and a
         // smaller key means the new key belongs just after it.
         UInt32 first = nodeList[(Int32)index].key;
         if (first == key)
         {
            return true;
         }
         else if (first < key)
         {
            ++index;
         }
         return false;
      }
   }
}
