/*
 * Parses BIFF NAME records from a workbook record list into NameArea objects. Each one holds the
 * name string and the 3D cell or range references found in its formula, and rebuilds the record
 * bytes after a reference is edited. NameInfo.Attach walks the NAME list and passes each NAME node
 * to Append, which decodes the formula tokens into OneArea entries. SetOneArea, DeleteOneArea and
 * ChangeAddress then call UpdateBiffRecord to serialize the formula again. When the rebuilt size
 * differs, the node in the shared nameList is replaced by a new one, so NameArea.nowNode must
 * refer to a node still linked in that list. The XTI list translates between reference indexes and
 * sheet numbers.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// 名前テーブル１区画に対応
	/// </summary>
	internal class NameArea
	{
		/// <summary>
		/// 予約領域などを除いた、名前定義のサイズ(byte数)
		/// </summary>
		private const int SIZEOF_NAME = 15;

		/// <summary>
		/// 複数領域の区切り
		/// </summary>
		internal const byte PTG_UNION = 16;
		/// <summary>
		/// 複数領域の先頭(後に２バイトのサイズが続く)
		/// </summary>
		internal const byte PTG_MEMFUNC = 41;
		/// <summary>
		/// 単一セルの名前
		/// </summary>
		internal const byte PTG_REF3D = 58;
		/// <summary>
		/// 範囲の名前
		/// </summary>
		internal const byte PTG_AREA3D = 59;
		/// <summary>
		/// 参照エラーとなった単一セルの名前
		/// </summary>
		internal const byte PTG_REFERR3D = 60;
		/// <summary>
		/// 参照エラーとなった範囲の名前
		/// </summary>
		internal const byte PTG_AREAERR3D = 61;


		/// <summary>
		/// this名前テーブルが含まれるノード(＝単独名前テーブル)
		/// </summary>
		internal XlsListNode nowNode;
		/// <summary>
		/// 名前
		/// </summary>
		internal string name;
		/// <summary>
		/// 名前の文字列データのバイトサイズ
		/// </summary>
		internal int nameByteSize;
		/// <summary>
		/// この情報を元々保持しているNameInfoクラス（あまり役に立たないけど）
		/// </summary>
		internal NameInfo parent;
		/// <summary>
		/// １つの名前テーブル内に複数の名前テーブル領域
		/// </summary>
		internal List<OneArea> oneAreaList = new List<OneArea>();
		/// <summary>
		/// recordの実際に使用しているbyte数
		/// </summary>
		internal int recordLength = -1;
		/// <summary>
		/// 元のバイナリレコードを指す
		/// </summary>
		internal byte[] record;


		/// <summary>
		/// 一部情報を設定する。領域を増やすことも可能。
		/// </summary>
		/// <param name="index">変更するOneAreaのインデックス(新規の場合は-1)</param>
		/// <returns>インデックスがOneAreaリスト内の数より大きい場合はfalse/正常の場合はtrue</returns>
		internal bool SetOneArea(int index, short sheetNo, short sx, short sy, short ex, short ey)
		{
			// Index -1 passes the bounds check below and appends a new area, and any other index
			// must already exist. The return value reflects only that check, not whether
			// UpdateBiffRecord succeeded.
			OneArea oneArea = null;
			int count = this.oneAreaList.Count;
			if(count <= index)
				return false;

			if(index == -1)
			{
				oneArea = new OneArea();
				this.oneAreaList.Add(oneArea);
				index = count;
			}

			oneArea = this.oneAreaList[index];
			// Passing -1 for both ex and ey gives a single-cell token (PTG_REF3D) and anything
			// else gives a range; rows are stored as ushort, so -1 becomes 65535.
			oneArea.nameType = (ex == -1 && ey == -1) ? PTG_REF3D : PTG_AREA3D;
			oneArea.sheetNo = sheetNo;
			oneArea.sy = (ushort)sy;
			oneArea.ey = (ushort)ey;
			oneArea.sx = sx;
			oneArea.ex = ex;

			// Serialize at once so the list node matches oneAreaList.
			UpdateBiffRecord();

			return true;
		}

		/// <summary>
		/// 領域を削除。
		/// </summary>
		/// <param name="index"></param>
		/// <returns></returns>
		internal bool DeleteOneArea(int index)
		{
			// Negative and too-large indexes are both rejected before anything is removed.
			int count = this.oneAreaList.Count;
			if(count <= index)
				return false;
			if(index < 0)
				return false;

			this.oneAreaList.RemoveAt(index);
			// If this removed the last area, UpdateBiffRecord returns false and leaves the old
			// record bytes in place.
			UpdateBiffRecord();

			return true;
		}


		/// <summary>
		/// このオブジェクト定義に対応するレコードデータの作成
		/// </summary>
		/// <returns>更新できたらtrueが戻る</returns>
		internal bool UpdateBiffRecord()
		{
			// Rebuilds the formula as a sequence of 3D reference tokens. A cell takes 7 bytes
			// (type, sheet, row, column) and a range takes 11 (type, sheet, first row, last row,
			// first column, last column). With more than one area, a 3-byte PTG_MEMFUNC prefix
			// comes first and a PTG_UNION byte follows every area after the first.
			int count = this.oneAreaList.Count;
			if(count < 1)
				return false;		//エリアが無い場合は、保存のしようがない

			// 更新後のレコードのバイト数を算出
			int newRecordsize = SIZEOF_NAME + this.nameByteSize;
			// One union byte for each area beyond the first.
			int append = count-1;
			int sidSize = 0;
			for(int i=0;i<count;++i)
			{
				OneArea item = this.oneAreaList[i];
				switch(item.nameType)
				{
					case PTG_REF3D:
					case PTG_REFERR3D:
						sidSize += 7;
						break;
					case PTG_AREA3D:
					case PTG_AREAERR3D:
						sidSize += 11;
						break;
					// Only the four 3D token types can be written, so any other type stops the
					// rebuild with nothing changed.
					default:
						return false;
				}
			}
			// Example: one cell plus one range gives sidSize 7 + 11 + 1 = 19, and with the 3-byte
			// prefix the record becomes 15 + nameByteSize + 22 bytes.
			sidSize += append;
			newRecordsize += sidSize;
			if(append != 0)
				newRecordsize += 3;


			// The buffer is sized to the largest allowed record; the check below rejects any size
			// that would not fit in it.
			byte[] workTable = new byte[XlsRecord.MAXIMUM_RECORDSIZE];
			// レコードバイト数を超えた場合はエラー終了
			if(newRecordsize > XlsRecord.MAXIMUM_RECORDSIZE ||
				this.recordLength > XlsRecord.MAXIMUM_RECORDSIZE)
				return false;
			
			// ワークテーブルに書き込んでいく
			int offset = SIZEOF_NAME + this.nameByteSize;
			// The fixed fields and the name string are copied unchanged from the current node, and
			// only the formula bytes after them are regenerated.
			Array.Copy(this.nowNode.data, 0, workTable, 0, offset);
			byte[] work = null;

			if(count > 1)
			{	// ExcelはAREAが２個以上になると、29 xx xx　を差し込んでくる
				// The length written here excludes these 3 bytes; sidSize is then raised by 3 so
				// it equals the full formula length stored at offset 4 further down.
				workTable[offset] = PTG_MEMFUNC;
				work = BitConverter.GetBytes((Int16)(sidSize));
				work.CopyTo(workTable, offset+1);
				offset += 3;
				sidSize += 3;
			}

			for(int i=0; i<count; ++i)
			{
				OneArea item = this.oneAreaList[i];

				// シートインデックス番号
				workTable[offset] = (byte)item.nameType;
				// The sheet index follows the type byte at offset+1 for both token kinds.
				work = BitConverter.GetBytes(item.sheetNo);
				work.CopyTo(workTable, offset+1);

				switch(item.nameType)
				{
					case PTG_REF3D:
					case PTG_REFERR3D:
						// 名前(座標１)
						work = BitConverter.GetBytes((Int16)item.sy);
						work.CopyTo(workTable, offset+3);
						work = BitConverter.GetBytes(item.sx);
						work.CopyTo(workTable, offset+5);
						offset += 7;
						break;
					case PTG_AREA3D:
					case PTG_AREAERR3D:
						// 名前(座標１)
						work = BitConverter.GetBytes((Int16)item.sy);
						work.CopyTo(workTable, offset+3);
						work = BitConverter.GetBytes((UInt16)item.ey);
						work.CopyTo(workTable, offset+5);

						// 名前(座標２)
						work = BitConverter.GetBytes(item.sx);
						work.CopyTo(workTable, offset+7);
						work = BitConverter.GetBytes(item.ex);
						work.CopyTo(workTable, offset+9);
						offset += 11;
						break;
				}
				// The union byte follows each area from the second on, so two areas serialize as A
				// B union and three as A B union C union.
				if(i > 0)
					workTable[offset++] = PTG_UNION;
			}

			// 構築完了
			if(newRecordsize == this.recordLength)
			{	// サイズが同じ場合は、ノードにコピーするだけ
				// Same length: overwrite the node's bytes in place and leave the list untouched.
				Array.Copy(workTable, this.nowNode.data, newRecordsize);
				return true;
			}


			// 再度ベッドを作らないと記録できないので追加
			this.recordLength = newRecordsize;
			// Otherwise a node of exactly the new size is built, with the 16-bit formula length
			// placed at offset 4.
			byte[] expandWorkTable = new byte[newRecordsize];
			Array.Copy(workTable, 0, expandWorkTable, 0, newRecordsize);

			work = BitConverter.GetBytes((Int16)sidSize);
			Array.Copy(work, 0, expandWorkTable, 4, XlsConst.SIZEOF_WORD);

			XlsListNode newNode = new XlsListNode(expandWorkTable);
			newNode.id = (short)XlsConst.RECORDTYPE.NAME;
			newNode.len = (short)newRecordsize;
			newNode.sid = (short)sidSize;
			// パフォーマンス的にはよろしくないが、Nameリストから該当ノードを探す
			XlsList list = this.parent.nameList;
			short id = -1;
			short subId = -1;
			byte[] data = null;
			XlsListNode nextNode = null;

			// Find this node in the list while keeping the node before it in nextNode, so the
			// replacement can be spliced in; a null predecessor means the old node was first.
			list.Top();
			while(list.SortedRead(ref id, ref subId, ref data, 0) == XlsConst.ERR_NONE)
			{
				if(list.nowNode == this.nowNode)
					break;
				nextNode = list.nowNode;
			}
			if(list.nowNode != this.nowNode)
				return false;	//予期せぬインスタンス違い(thisノードがリストに無い)
			newNode.nextNode = list.nowNode.nextNode;
			if(nextNode != null)
				nextNode.nextNode = newNode;
			else
				list.firstNode = newNode;

			// The byte total drops the subId reported for the matched node and adds the new size.
			list.dataSize -= subId;
			list.dataSize += newRecordsize;
			
			// Later rebuilds must start from the replacement node.
			this.nowNode = newNode;

			return true;
		}
	}


	/// <summary>
	/// 名前テーブルを処理するクラス
	/// </summary>
	internal class NameInfo : XlsDisposable
	{
		public NameInfo()
		{
		}

		// IDisposable
        protected override void Dispose(bool disposing)
        {
            // Only the NameArea list is released here; the two XlsList references are not touched.
            if(!this.disposed)
            {
                if(disposing)
                {
                    this.nameAreas.Clear();
                    this.nameAreas = null;
                }
                this.disposed = true;
            }
        }


		/// <summary>
		/// NAMEテーブル全体
		/// </summary>
		internal XlsList nameList;
		/// <summary>
		/// SHEET,0017テーブル全体
		/// </summary>
		internal XlsList xtiList;
		/// <summary>
		/// 単独NAMEテーブル
		/// </summary>
		internal List<NameArea> nameAreas = new List<NameArea>();


		/// <summary>
		/// 対象物の設定
		/// </summary>
		/// <param name="nameList"></param>
		/// <param name="xtiList"></param>
		internal void Attach(XlsList nameList, XlsList xtiList)
		{
			// Re-attaching discards areas from any earlier list, then adds one NameArea per NAME
			// record in the list's sorted order, so nameAreas follows that order.
			this.nameAreas.Clear();
			this.nameList = nameList;
			this.xtiList = xtiList;

			//NAMEレコードリストに対してループ
			short id = -1;
			short subId = -1;
			byte[] data = null;
			nameList.Top();
			while(nameList.SortedRead(ref id, ref subId, ref data, 0) == XlsConst.ERR_NONE)
			{
				if(id == (short)XlsConst.RECORDTYPE.NAME)
					Append(nameList.nowNode);
			}
		}


		/// <summary>
		/// 0017テーブルのインデックス番号からシート番号への変換
		/// </summary>
		/// <param name="sheetIndexNo"></param>
		/// <returns></returns>
		internal int IndexToSheetNo(int sheetIndexNo)
		{
			// Returns itabFirst of the XTI entry at the given position in sorted order, or -1 when
			// there is no XTI list or the position is out of range.
			if(xtiList == null)
				return -1;
			if(sheetIndexNo < 0 || sheetIndexNo >= xtiList.dataCount)
				return -1;


			//0017レコードリストに対してループ
			short id = -1;
			short subId = -1;
			byte[] data = null;
			int count = 0;
			xtiList.Top();
			while(xtiList.SortedRead(ref id, ref subId, ref data, 0) == XlsConst.ERR_NONE)
			{
				if(count == sheetIndexNo)
				{
					XTI xti = new XTI(data);
					return xti.itabFirst;
				}
				count++;
			}

			return -1;
		}


		/// <summary>
		/// Sheet番号から0017テーブルのインデックス番号への変換(使う)
		/// </summary>
		/// <param name="sheetNo"></param>
		/// <returns></returns>
		internal int SheetNoToIndex(int sheetNo)
		{
			// Returns the position of the first XTI entry whose itabFirst..itabLast covers
			// sheetNo, walking with Read rather than SortedRead. If none covers it, a new entry
			// for that sheet alone is appended and count is returned. Example: with entries [0..0]
			// and [2..3], sheet 3 gives 1, while sheet 5 appends a third entry and gives 2.
			if(xtiList == null)
				return -1;
			if(sheetNo < 0)
				return -1;

			//0017レコードリストに対してループ
			short id = -1;
			short subId = -1;
			byte[] data = null;
			XTI xti = new XTI();
			int count = 0;
			xtiList.Top();
			while(xtiList.Read(ref id, ref subId, ref data) == XlsConst.ERR_NONE)
			{
				// Struct XTI の初期化
				xti.SetBytes(data);
				int iSH1 = xti.itabFirst;
				int iSH2 = xti.itabLast;

				//対象シートと一致したら、カウントを戻して終了
				if( iSH1 <= sheetNo && iSH2 >= sheetNo)
					return count;

				count ++;
			}

			// 新規のXTIを、＋１個追加する
			xti = new XTI();
			xti.iSUPBOOK = 0;
			xti.itabFirst = (ushort)sheetNo;
			xti.itabLast = (ushort)sheetNo;
			data = xti.GetBytes();
			xtiList.Append((short)XlsConst.RECORDTYPE.XTI, (short)data.Length, data);

			return count;
		}


		/// <summary>
		/// Shiet番号が０１７テーブル内にあるかどうかを調べる
		/// </summary>
		/// <param name="sheetIndexNo"></param>
		/// <param name="sheetNo"></param>
		/// <returns></returns>
		internal bool CheckSheetNoFromIndex(int sheetIndexNo, int sheetNo)
		{
			// True only when the XTI entry at sheetIndexNo covers sheetNo; offsets 2 and 4 of the
			// raw record are read directly as its first and last sheet.
			if(xtiList == null)
				return false;
			if(sheetIndexNo < 0 || sheetIndexNo >= xtiList.dataCount)
				return false;


			//0017レコードリストに対してループ
			short id = -1;
			short subId = -1;
			byte[] data = null;
			int count = 0;
			xtiList.Top();
			while(xtiList.Read(ref id, ref subId, ref data) == XlsConst.ERR_NONE)
			{
				if(count == sheetIndexNo)
				{	
					int itab1 = XlsBitConverter.ToInt16(data, 2);
					int itab2 = XlsBitConverter.ToInt16(data, 4);
					if(itab1 <= sheetNo && itab2 >= sheetNo)
						return true;	//対象となるシートがここの枠の中なので、終了
				}
				count++;
			}

			return false;
		}


		/// <summary>
		/// 範囲を削除
		/// </summary>
		/// <param name="index"></param>
		/// <returns></returns>
		internal bool DeleteArea(int index)
		{
			// counter advances for every record read, NAME or not, so index is matched against
			// positions in the list and then removes the same position from nameAreas.
			XlsList list = this.nameList;
			short id = -1;
			short subId = -1;
			byte[] data = null;
			XlsListNode lastNode = null;
			int counter = 0;

			//名前テーブルリストに対してループ
			list.Top();
			while(list.SortedRead(ref id, ref subId, ref data, 0) == XlsConst.ERR_NONE)
			{
				if(id == (short)XlsConst.RECORDTYPE.NAME && index == counter)
					break;	//それが対象アイテムだったら・・・・
				counter++;
				lastNode = list.nowNode;
			}
			if(index != counter)
				return false;	//対象名前テーブルが見付からなかったら・・・・

			//ノードの入替え
			XlsListNode realDelNode = list.nowNode;
			// Unlink by pointing the predecessor, or firstNode when there is none, past the
			// removed node.
			if(lastNode != null)
				lastNode.nextNode = realDelNode.nextNode;
			else
				list.firstNode = realDelNode.nextNode;

			// The record's size plus its header is subtracted from the list's byte total.
			list.dataSize -= subId + XlsConst.HEADERSIZE;
			list.dataCount --;


			nameAreas.RemoveAt(index);

			return true;
		}


		/// <summary>
		/// 範囲を移動
		/// </summary>
		/// <param name="sheetNo"></param>
		/// <param name="sx"></param>
		/// <param name="sy"></param>
		/// <param name="dxCount"></param>
		/// <param name="dyCount"></param>
		/// <param name="rx"></param>
		/// <param name="ry"></param>
		/// <param name="listEx"></param>
		/// <returns></returns>
		internal bool ChangeAddress(int sheetNo, int sx, int sy, int dxCount, int dyCount, int rx, int ry, XlsListEx listEx)
		{
			//単独名前テーブルリストに対してループ
			int count = this.nameAreas.Count;
			// Each area on the given sheet goes to listEx.NameAddressChange, which moves its
			// coordinates through the ref arguments; a nonzero status means something changed.
			for(int i=0; i<count; ++i)
			{
				NameArea nameArea = this.nameAreas[i];

				// １つの名前テーブル内に複数の名前テーブル領域をもつかどうかを調べる
				int oneAreaCount = nameArea.oneAreaList.Count;
				bool changed = false;
				for(int j=0; j<oneAreaCount; j++)
				{
					OneArea oneArea = nameArea.oneAreaList[j];
					if(oneArea.sheetNo != sheetNo)
						continue;
					// Column shifts skip areas spanning columns 0 to 255, because such areas cover
					// whole rows.
					if( (dxCount > 0 || rx > 0) &&
						(oneArea.ex == 255 && oneArea.sx == 0 &&
						 oneArea.ey >= 0 && oneArea.sy >= 0 
						 )
						)
						continue;
					// Row shifts likewise skip areas spanning rows 0 to 65535, because such areas
					// cover whole columns.
					if( (dyCount > 0 || ry > 0) &&
						(oneArea.ey == 65535 && oneArea.sy == 0 &&
						 oneArea.ex >= 0 && oneArea.sx >= 0 
						 )
						)
						continue;

					int status = listEx.NameAddressChange(sx, sy, dxCount, dyCount, rx, ry, 
						oneArea.nameType, ref oneArea.sx, ref oneArea.sy, ref oneArea.ex, ref oneArea.ey);

					if(status != 0)
						changed = true;

					// Status 2 switches the token to its error form by adding 2: 58 becomes 60 and
					// 59 becomes 61.
					if(status == 2)
					{
						oneArea.nameType +=2;
					}
					// changed is not reset between areas, so once it is set the record is rebuilt
					// after each later area of the same name too.
					if(changed)
						nameArea.UpdateBiffRecord();
				}				
			}

			return true;
		}


		/// <summary>
		/// シートの削除
		/// </summary>
		/// <param name="sheetNo"></param>
		/// <param name="count"></param>
		/// <returns></returns>
		internal bool DeleteSheet(int sheetNo, int count)
		{
			//名前定義リストに対してループ
			int count1 = this.nameAreas.Count;
			// Walking backwards keeps the indexes not yet visited valid while DeleteArea removes
			// entries.
			for(int i=count1-1 ; i>=0; i--)
			{
				NameArea nameArea = this.nameAreas[i];

				if(nameArea.record == null || nameArea.record.Length < 10)
					continue;
				// Offset 8 holds itab: 0 marks a workbook-level name, otherwise it is the 1-based
				// sheet. Example: itab 3 means sheet 2, which is removed when deleting 2 sheets
				// starting at sheetNo 1.
				int itab = XlsBitConverter.ToInt16(nameArea.record, 8);
				if(itab > 0)
				{
					int su = itab - 1;
					if( su >= sheetNo && su < sheetNo + count)
					{
						//実体のあるシートなら・・・・対象を削除する
						DeleteArea(i);
					}
				}
			}

			return true;
		}


		/// <summary>
		/// 単独名前テーブルを構築して、nameListに追加
		/// </summary>
		/// <param name="nowNode"></param>
		/// <returns></returns>
		private int Append(XlsListNode nowNode)
		{
			// The NAME record body keeps the name's character count at offset 3 and the string's
			// option byte at 14, and a nonzero option byte means two bytes per character. Example:
			// count 5 with option 1 gives lenMax 10, so the formula starts at offset 25.
			byte[] record = nowNode.data;

			// 追加
			int len = (record.Length > 14) ? (int)record[3] : 0;
			int lenMax = len;
			if(len != 0 && record[14] != 0)
				lenMax *= 2;
			// A record too short for the stated name clamps lenMax so later reads stay inside the
			// array.
			if(15 + lenMax > record.Length)
				lenMax = Math.Max(0, record.Length - 15);
			int nextIndex = 15 + lenMax;
			// size is the number of formula bytes after the name, bounded by both the node length
			// and the array length.
			int size = Math.Min((int)nowNode.len, record.Length) - lenMax - 15;

			// 単独NAMEテーブルの作成
			NameArea nameArea = new NameArea();
			nameArea.parent = this;
			nameArea.nowNode = nowNode;
			nameArea.recordLength = nowNode.len;
			nameArea.record = nowNode.data;
			nameArea.name = (record.Length > 14) ? XlsShared.GetString(record, 14, lenMax, true) : string.Empty;
			// nameByteSize excludes the option byte, which SIZEOF_NAME already counts.
			nameArea.nameByteSize = lenMax;
			this.nameAreas.Add(nameArea);

			OneArea oneArea = null;
			// Tokens are scanned byte by byte: PTG_UNION is skipped, PTG_MEMFUNC skips its 2-byte
			// length, each 3D reference becomes a OneArea, and any other byte is passed over.
			for(int i=0; i<size; ++i)
			{
				byte item = record[nextIndex+i];
				switch(item)
				{
					case NameArea.PTG_UNION:
						continue;
					case NameArea.PTG_MEMFUNC:
						// With the loop increment this steps past the 3-byte token.
						i += 2;
						continue;
					case NameArea.PTG_REF3D:
					case NameArea.PTG_REFERR3D:
						oneArea = new OneArea();
						oneArea.nameType = item;
						try
						{
							oneArea.sheetNo = XlsBitConverter.ToInt16(record, nextIndex+i+1);
							oneArea.sy = XlsBitConverter.ToUInt16(record, nextIndex+i+3);
							oneArea.sx = XlsBitConverter.ToInt16(record, nextIndex+i+5);
						}
							// データが壊れていたら
						catch
						{
							// A reference that cannot be read is skipped with the same stride but
							// is not added.
							i += 6;
							continue;
						}
						// 6 plus the loop increment moves past the 7-byte cell token.
						i += 6;
						nameArea.oneAreaList.Add(oneArea);
						continue;
					case NameArea.PTG_AREA3D:
					case NameArea.PTG_AREAERR3D:
						oneArea = new OneArea();
						oneArea.nameType = item;
						try
						{
							oneArea.sheetNo = XlsBitConverter.ToInt16(record, nextIndex+i+1);
							oneArea.sy = XlsBitConverter.ToUInt16(record, nextIndex+i+3);
							oneArea.ey = XlsBitConverter.ToUInt16(record, nextIndex+i+5);
							oneArea.sx = XlsBitConverter.ToInt16(record, nextIndex+i+7);
							oneArea.ex = XlsBitConverter.ToInt16(record, nextIndex+i+9);
						}
							// データが壊れていたら
						catch
						{
							i += 10;
							continue;
						}
						// 10 plus the loop increment moves past the 11-byte range token.
						i += 10;
						nameArea.oneAreaList.Add(oneArea);
						continue;
				}
			}

			return XlsConst.ERR_NONE;
		}
	}
}
