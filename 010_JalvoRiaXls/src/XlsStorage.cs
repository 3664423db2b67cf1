/*
 * Reads and writes the Workbook stream of an OLE compound file as a chain of records, each a
 * 2-byte id, a 2-byte length and up to 8224 data bytes. Opening makes one pass of LoadSheetList
 * over the whole stream, which gathers sheet offsets, shared-string blocks, style entries, the
 * version record and decryption state. LoadSheetArea, SeekSheetTop, GetCellData and GetReadBin
 * then seek back to those sheet offsets to pull out cell ranges and values. Every reader shares
 * the field buffer and the stream position, so a record must be used before the next one is read.
 * GetReadBin also keeps readOffset, readLength, isBlank and cellReadCtrl between calls so that it
 * can hand out multi-cell records one cell per call. CreateStorage, CopyStream and ReOpen each
 * leave an empty Workbook stream for WriteRecord to fill.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using JalvoRia.Ole;

namespace JalvoRia.Xls
{
	/// <summary>
	/// Xlsストレージを定義するクラスです
	/// </summary>
	internal class XlsStorage : JalvoRia.Ole.OleStorage
	{
		#region 追加部分
		/// <summary>
		/// Copy the stream
		/// </summary>
		/// <remarks>
		/// ストリームをコピーする
		/// </remarks>
		internal void CopyTo(ref XlsStorage destination)
		{
			// Only the fields set below are carried over; the destination keeps its own storage,
			// stream, sheet list, crypt state, buffer and cellReadCtrl.
			destination.sheetCount  = this.sheetCount;
			destination.excelVersion= this.excelVersion;

			// Passed by ref, so XF.CopyTo can replace the destination's sysXf object as well as
			// fill it.
			this.sysXf.CopyTo(ref destination.sysXf);

			destination.isCompressionMode = this.isCompressionMode;
			destination.isLinkFilesMode = this.isLinkFilesMode;
			destination.isBlank = this.isBlank;

			// A new array is allocated, so later changes to either storage's xfno do not show up
			// in the other.
			destination.xfno = new short[this.xfno.Length];
			Array.Copy(this.xfno, destination.xfno, this.xfno.Length);

			destination.readOffset = this.readOffset;
			destination.readLength = this.readLength;
			destination.readSheetNo= this.readSheetNo;
			destination.X = this.X;
			destination.Y = this.Y;

			// When this storage has read no version record, the destination keeps whatever version
			// it already had.
			if (this.version != null)
			{
				destination.version = new byte[this.version.Length];
				Array.Copy(this.version, destination.version, this.version.Length);
			}

			// The destination gets a new SharedString whose counters and positions are copied from
			// this one, and whose blockBuffer is copied into a new array of the same length.
			destination.sharedString = new SharedString();
			destination.sharedString.cellCount = this.sharedString.cellCount;
			destination.sharedString.stringCount = this.sharedString.stringCount;
			destination.sharedString.stringNo = this.sharedString.stringNo;
			destination.sharedString.orgStringCount = this.sharedString.orgStringCount;
			destination.sharedString.blockBuffer = new byte[this.sharedString.blockBuffer.Length];
			Array.Copy(this.sharedString.blockBuffer, destination.sharedString.blockBuffer, this.sharedString.blockBuffer.Length);
			destination.sharedString.blockPos = this.sharedString.blockPos;
			destination.sharedString.sstBucketSize = this.sharedString.sstBucketSize;
			destination.sharedString.absPos = this.sharedString.absPos;
			destination.sharedString.isHeader = this.sharedString.isHeader;
			destination.sharedString.isMemorySharedStringChange = this.sharedString.isMemorySharedStringChange;
		}


		#endregion

		#region メンバー変数
		/// <summary>
		/// XL97暗号化情報を格納する領域
		/// </summary>
		internal CryptApi crypt = new CryptApi();

		/// <summary>
		/// エクセルのバージョン
		/// </summary>
		internal int excelVersion = 2003;

		/// <summary>
		/// データバッファ
		/// </summary>
		internal byte[] buffer = new byte[8224];

		/// <summary>
		/// システム書式
		/// </summary>
		internal XF sysXf = new XF();

		/// <summary>
		/// ストレージを構成する[x,y]エレメント
		/// </summary>
		internal SharedString sharedString;

		/// <summary>
		/// システム書式情報
		/// </summary>
		internal XF[] sysXfTable = new XF[]
								{
									new XF(  0,  0, 65525, 32,     0, 0, 0, 0, 0, 0,  8384),
									new XF(  1,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  1,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  2,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  2,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0, 65525, 32, 62464, 0, 0, 0, 0, 0,  8384),
									new XF(  0,  0,     1, 32,     0, 0, 0, 0, 0, 0,  8384),
									new XF(  1,  9, 65525, 32, 63488, 0, 0, 0, 0, 0,  8384),
									new XF(  1, 38, 65525, 32, 63488, 0, 0, 0, 0, 0,  8384),
									new XF(  1, 40, 65525, 32, 63488, 0, 0, 0, 0, 0,  8384),
									new XF(  1,  6, 65525, 32, 63488, 0, 0, 0, 0, 0,  8384),
									new XF(  1,  8, 65525, 32, 63488, 0, 0, 0, 0, 0,  8384)
								};

		/// <summary>
		/// XLBOUNDSHEET
		/// </summary>
		internal XLBOUNDSHEET sheetList;

		/// <summary>
		/// シートの数
		/// </summary>
		internal int sheetCount;

		/// <summary>
		/// セルのXFNO情報を結び付けるための変数
		/// </summary>
		internal CellReadCtrl cellReadCtrl = new CellReadCtrl();

		/// <summary>
		/// XF番号を格納するバッファ領域
		/// </summary>
		internal short[] xfno = new short[256];

		/// <summary>
		/// 圧縮モードかどうかのフラグ
		/// SST内で使用している文字列を調べる場合は、圧縮前はtrue,圧縮後はfalseを設定する
		/// </summary>
		internal bool isCompressionMode;

		/// <summary>
		/// 外部リンクファイルを連結したモードかどうかのフラグ
		/// セルの値を参照する場合は、圧縮後はtrue,リンクファイル展開前はfalseを設定する
		/// </summary>
		internal bool isLinkFilesMode;

		/// <summary>
		/// Sheet number of the last GetReadBin call. Starting at -1 makes the first call for any
		/// sheet clear isBlank.
		/// </summary>
		internal int readSheetNo = -1;

		/// <summary>
		/// The first 8 data bytes of the first 0x1C1 record that LoadSheetList meets; it stays null
		/// if the stream has none.
		/// </summary>
		internal byte[] version;

		/// <summary>
		/// Set by GetReadBin after it starts a 0x00BD record. While cells remain, it makes the next
		/// call serve them from rkRec as numbers and not from xfno as blanks.
		/// </summary>
		internal bool isBlank;

		/// <summary>
		/// Full size, header included, of the multi-cell record that GetReadBin is handing out. It
		/// is added to readOffset once the last cell is served.
		/// </summary>
		internal int readLength;

		/// <summary>
		/// Stream offset that GetReadBin returns to its caller. It advances by len + 4 for each
		/// record that is used up.
		/// </summary>
		internal int readOffset;

		/// <summary>
		/// X and Y hold the column and row of a formula whose result comes in a following 0x0207
		/// record; GetCellData sets both back to 0xFFFF after reading that string.
		/// </summary>
		internal ushort X;

		internal ushort Y;

		/// <summary>
		/// ストレージの状態
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.STATSTG statstg;
		#endregion

		#region メソッド
		/// <summary>
		/// Xlsファイルのストレージを作成する
		/// </summary>
		/// <param name="pwcsName"></param>
		/// <returns></returns>
		internal override bool CreateStorage(string pwcsName)
		{
			// The base class creates the compound file; the class id and the Workbook stream are
			// added only after that succeeds.
			if (!base.CreateStorage(pwcsName))
			{
				return false;
			}
			try
			{
				Guid   clsID;
				// Any COM exception from these three calls makes the method return false and
				// leaves sharedString as it was.
				OleStorage.CLSIDFromString("{00020820-0000-0000-C000-000000000046}", out clsID);
				OleStorage.WriteClassStg(this.storage, clsID);
				
				this.storage.CreateStream("Workbook", (int)OleStorage.STGM.CREATE | (int)OleStorage.STGM.READWRITE | (int)OleStorage.STGM.SHARE_EXCLUSIVE, 0x00000000, 0x00000000, out this.stream);
			}
			catch
			{
				return false;
			}

			// 共有文字列を設定するクラス
			this.sharedString = new SharedString();

			// sharedString is created here because LoadSheetList and the cell readers call into it
			// without checking for null.
			return true;
		}
		/// <summary>
		/// Excelファイルのストレージを開く
		/// </summary>
		/// <param name="pwcsName"></param>
		/// <returns></returns>
		internal override bool OpenStorage(string pwcsName)
		{
			//ストレージを開きます
			if (!base.OpenStorage(pwcsName))
			{
				// Each step needs the one before it: storage, then the Workbook stream, then
				// LoadMemory. Any failure returns false at once.
				return false;
			}
			if (!base.OpenStream("Workbook"))
			{
				return false;
			}
			if (!this.LoadMemory())
			{
				return false;
			}

			//ストレージを構成する[x,y]エレメントを生成し初期化します。
			this.sharedString = new SharedString();

			// sharedString must exist before LoadSheetList runs, because that method passes
			// shared-string blocks into it.
			this.storage.Stat(out this.statstg, 0);

			// A stream with no sheet records counts as a failure, and the storage is closed again
			// before returning.
			this.sheetCount = this.LoadSheetList();
			if (this.sheetCount <= 0)
			{
				this.CloseStorage();
				return false;
			}

			return true;
		}

		/// <summary>
		/// ドキュメントを読み方を指定してストリームを開く
		/// </summary>
		/// <param name="pwcsName">ドキュメント</param>
		/// <param name="version">バージョン</param>
		/// <returns>true:正常/false:異常</returns>
		internal bool CopyStream(string pwcsName, int version)
		{
			//ストレージを開きます
			int hr = OleStorage.StgOpenStorage(
										pwcsName,
										null,
										OleStorage.STGM.READWRITE | 
										OleStorage.STGM.SHARE_EXCLUSIVE,
										IntPtr.Zero,
										(uint)0,
										out this.storage);

			// Opens an existing file for exclusive read-write. A nonzero HRESULT or a null storage
			// returns false before anything is changed.
			if (hr != 0)
			{
				return false;
			}
			if (this.storage == null)
			{
				return false;
			}
			try
			{
				// Removes the existing Workbook stream and creates an empty one, so that stream's
				// old records are lost. Other elements of the compound file are left in place.
				this.storage.DestroyElement("Workbook");

				this.storage.CreateStream("Workbook", (int)OleStorage.STGM.CREATE | (int)OleStorage.STGM.READWRITE | (int)OleStorage.STGM.SHARE_EXCLUSIVE, 0x00000000, 0x00000000, out this.stream);
			}
			catch
			{
				return false;
			}

			// 共有文字列を設定するクラス
			this.sharedString = new SharedString();

			// Unlike ReOpen, a new SharedString is created here, so any shared strings gathered
			// before are dropped.
			return true;
		}

		/// <summary>
		/// ドキュメントを読み方を指定してストリームを開く
		/// </summary>
		/// <param name="pwcsName">ドキュメント</param>
		/// <returns>true:正常/false:異常</returns>
		internal bool ReOpen(string pwcsName)
		{
			//ストレージを開きます
			int hr = OleStorage.StgOpenStorage(
				pwcsName,
				null,
				OleStorage.STGM.READWRITE | 
				OleStorage.STGM.SHARE_EXCLUSIVE,
				IntPtr.Zero,
				(uint)0,
				out this.storage);

			if (hr != 0)
			{
				return false;
			}
			if (this.storage == null)
			{
				return false;
			}
			try
			{
				// Same steps as CopyStream, except that the current sharedString is kept for the
				// records that are written next.
				this.storage.DestroyElement("Workbook");

				this.storage.CreateStream("Workbook", (int)OleStorage.STGM.CREATE | (int)OleStorage.STGM.READWRITE | (int)OleStorage.STGM.SHARE_EXCLUSIVE, 0x00000000, 0x00000000, out this.stream);
			}
			catch
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Xlsストレージを開じます
		/// </summary>
		internal void CloseStorage()
		{
			// The shared strings are dropped first; the stream is closed before the storage
			// because the stream belongs to it.
			this.sharedString = null;
			this.CloseStream();
			base.CloseStorage(true);
		}

		/// <summary>
		/// 指定したIDのレコードを１レコード書き込みを行う
		/// </summary>
		/// <param name="id">IDレベル</param>
		/// <param name="len">レングス</param>
		/// <param name="data">データ</param>
		/// <returns>常にゼロを返却する</returns>
		internal int WriteRecord(short id, short len, byte[] data)
		{
			// The id and length are written as 2 bytes each in the machine's byte order from
			// BitConverter. A zero len writes only this 4-byte header and does not touch data.
			base.WriteStream(BitConverter.GetBytes(id), 2);
			base.WriteStream(BitConverter.GetBytes(len), 2);
			if (len != 0)
			{
				base.WriteStream(data, len);
			}
			return 0;
		}

		/// <summary>
		/// Excelファイルのシートリストを取得する
		/// </summary>
		/// <returns>シートの数</returns>
		internal int LoadSheetList()
		{
			// Builds the sheet linked list, counts its sheets and fills shared-string, XF, version
			// and crypt state from one pass that starts at the top of the stream. The pass stops
			// at the first 0x0A record, at a length over 8224 or at a short read.
			XLBOUNDSHEET prev = this.sheetList;
			int cnt = 0;
			short id  = -1;
			short len = -1;
			// prevID keeps the last id that was not 0x3C, so a 0x3C record can be linked to the
			// record it follows.
			short prevID = 0;

			// 先頭のストリーム位置へ移動する
			this.Seek();

            // rcrBuffer holds an 8-byte 0x00FC record while resetFlg is true, so those bytes can
            // be put in front of the next 0x00FC or 0x3C data.
            bool resetFlg = false;
            byte[] rcrBuffer = new byte[8];
			// ReadHeader returns 4 only when both 2-byte fields were read; anything less ends the
			// pass as the end of the stream.
			while (this.ReadHeader(ref id, ref len) == 4)
			{
				//id 8224バイト以上のレコードは無視
				if (len > 8224)
				{
					// The data cannot fit the 8224-byte buffer, so the scan stops and the sheets
					// found so far are returned.
					break;
				}
				if(id != 0x3C)
				{
					prevID = id;
				}

				//データを読み込む
				if (this.ReadStream(this.buffer, len) != len)
				{
					break;
				}

				//EofEで取得を終了する
				if (id == 0x0a)
				{
					break;
				}

				// encryption情報を取得
				if(id == 0x2F)
				{
					// The first 2 bytes give the encryption type and the rest is handed to crypt.
					// A failure here or a failed password check returns 0, which OpenStorage
					// treats as a failed open.
					if (!this.crypt.SetEncryptInfo(XlsBitConverter.ToUInt16(buffer, 0), buffer, 2, len - 2))
						return 0;
					if( ! this.crypt.CheckPassword())
					   return 0;
					// For non-XOR encryption the whole stream is decrypted in memory once. The
					// reading position is saved and restored, so the record loop goes on from
					// where it stopped.
					if (!this.crypt.IsXOREncrypt())
					{   
						//Word, Excel, Powerpoint共通なのでこちらを利用する。
						//全部のをメモリに読み込む１回だけ行われるので、ここだけ
						this.crypt.allocStream((uint)this.Length);
						
						// 現在位置を保存し、先頭から読み込む
						long length = this.Seek(0, 1);
						this.Seek();
						
						this.ReadStream(this.crypt.pStrmp(0), (int)this.Length);
						
						this.Seek(length);
						
						this.crypt.StreamDecrypt();
					}
				}

				// After decryption each record's data is decrypted in buffer. Seek(0, 1) - len is
				// the stream offset of the first data byte, which the crypt routine is given.
				if(this.crypt.IsDecryptDone())
					this.crypt.BiffRecDecrypt((uint)(this.Seek(0, 1) - len), (ushort)id, (ushort)len, this.buffer);

				// Each 20-byte block of an 0x00E0 record is written over sysXfTable from index 0;
				// for example len 40 replaces entries 0 and 1. The guard stops these replacements
				// once entry 0 holds a nonzero fStyle.
				if (id == 0x00e0 && this.sysXfTable[0].fStyle == 0)
				{
					int cnt0 = len / 20;
					for (int n = 0; n < cnt0; n++)
					{
						XF xf = new XF(this.buffer, n * 20);
						this.sysXfTable[n] = xf;
					}
				}

				//読み込んだバッファをファイルに出力する
				if ((id == 0x00FC) || (id == 0x003C && prevID == 0x00FC))
				{
					// An 0x00FC record of exactly 8 bytes is held back and skipped with continue.
					// Its bytes are then put in front of the data of the next 0x00FC or 0x3C
					// record.
					if (id == 0x00FC && len == rcrBuffer.Length)
					{
						Array.Copy(this.buffer, rcrBuffer, rcrBuffer.Length);
						resetFlg = true;
						continue;
					}
					else
					{
						// For example, held bytes plus a 100-byte 0x3C record reach BlockAreaCopy
						// as one 108-byte block, and resetFlg goes back to false.
						if (resetFlg == false)
						{
							sharedString.BlockAreaCopy(buffer, len);
						}
						else
						{
							byte[] buffer = new byte[len + rcrBuffer.Length];
							Array.Copy(rcrBuffer, buffer, rcrBuffer.Length);
							Array.Copy(this.buffer, 0, buffer, rcrBuffer.Length, (int)len);
							sharedString.BlockAreaCopy(buffer, (short)(len + rcrBuffer.Length));
							resetFlg = false;
							buffer = null;
						}
					}
				}

				//SST
				if (id == 0x00ff)
				{
					// A false result from Set_sst ends the scan with 0, which OpenStorage treats
					// as having no sheets.
					if (!this.sharedString.Set_sst(this.buffer))
					{
						return 0;
					}
				}

				//Versionレコードを取得
				if(id == 0x1c1 && this.version == null)
				{
					// Only the first 0x1C1 record is kept, because of the null check above.
					this.version = new byte[8];
					Array.Copy(this.buffer, this.version, 8);
				}

				//ブックシートレコード
				if (id == 0x0085)
				{
					// Each sheet record is appended to the list in stream order. Because prev
					// starts at the current head, on a fresh storage the first sheet becomes the
					// head.
					BOUNDSHEET bs = new BOUNDSHEET(this.buffer);
					XLBOUNDSHEET s = new XLBOUNDSHEET();
					s.lbPlyPos = bs.lbPlyPos;
					s.grbit = bs.grbit;
					s.len = bs.cch;
					s.next = null;
					s.isValidData = false;
					// A nonzero flag means rgch holds UTF-16 text; otherwise it is decoded with
					// the system default code page.
					if (bs.flag != 0)
					{
						s.sheetName = Encoding.Unicode.GetString(bs.rgch);
					}
					else
					{
						s.sheetName = Encoding.Default.GetString(bs.rgch);
					}

					if (prev != null)
					{
						prev.next = s;
					}
					else
					{
						this.sheetList = s;
					}
					prev = s;
					cnt++;
				}
			}

			//格納した[x,y]エレメントの文字列を出力する。
			this.sharedString.SetSharedString();

			// The count is also stored by OpenStorage as sheetCount, which the other sheet walkers
			// use as the length of the list.
			return cnt;
		}

		/// <summary>
		/// 各シートの使用範囲を取得する
		/// </summary>
		/// <returns>常にゼロを返却する</returns>
		internal int LoadSheetArea()
		{
			// Walks sheetCount nodes of sheetList and, for each one, scans from the sheet's offset
			// to its first 0x0200 record to fill sx, ex, sy and ey. A sheet with no such record
			// before 0x0A keeps its earlier bounds.
			XLBOUNDSHEET sheet = this.sheetList;
			short id  = -1;
			short len = -1;
			int i = 0;
			while (i < this.sheetCount)
			{
				if (this.Seek(sheet.lbPlyPos) >= 0)
				{
					DIMENSIONS d = new DIMENSIONS();
					while (this.ReadHeader(ref id, ref len) == 4)
					{
						//id 8224バイト以上のレコードは無視
						if (len > 8224 || this.ReadStream(this.buffer, len) != len)
						{
							break;
						}
						if (id == 0x0a)
						{
							break;
						}
						if (id == 0x0200)
						{
							d.SetBytes(this.buffer);
							sheet.sy = (int)d.rwMix;
							sheet.ey = (int)d.rwMac;
							sheet.sx = d.colMic;
							sheet.ex = d.colMac;
							// End values below the start are raised to the start, so sx == ex and
							// sy == ey mark a sheet with one cell or none.
							if (sheet.ex < sheet.sx)  // sheet.sxと同じならば、空のExcelファイルと判定する為、警告はしない。
							{
								sheet.ex = sheet.sx;
							}
							if (sheet.ey < sheet.sy)
							{
								sheet.ey = sheet.sy;
							}
							break;
						}
					}
				}
				i++;
				sheet = sheet.next;
			}
			// The result is always 0; bounds are given back only through the sheet nodes.
			return 0;
		}

		/// <summary>
		/// シートトップの位置にファイルポインタを移動する。
		/// </summary>
		/// <param name="sheetName">変更するシート名</param>
		/// <returns>シート番号/-1:異常</returns>
		internal int SeekSheetTop(string sheetName)
		{
			XLBOUNDSHEET p = this.sheetList;
			int i = 0;
			while (i < this.sheetCount)
			{
				// The comparison is case-sensitive over max(p.len, sheetName.Length) characters,
				// so a name that is only a prefix of a sheet name does not match.
				if (String.Compare(p.sheetName, 0, sheetName, 0, Math.Max((int)p.len, sheetName.Length), false) == 0)
				{
					//SST領域を飛ばして、ファイルポインタを変更する。
					if (this.Seek(p.lbPlyPos) < 0)
					{
						return -1;
					}

					//対象シートのXF情報を収集するクラス
					this.cellReadCtrl = new CellReadCtrl();

					// The zero-based index in the list is returned, and the stream is left at the
					// sheet's first record with a fresh cellReadCtrl.
					return i;
				}
				i++;
				p = p.next;
			}
			return -1;
		}

		/// <summary>
		/// シートトップの位置にファイルポインタを移動する。
		/// </summary>
		/// <param name="sheetNo">変更するシート番号</param>
		/// <returns>シート番号/-1:異常</returns>
		internal int SeekSheetTop(int sheetNo)
		{
			XLBOUNDSHEET p = this.sheetList;
			int i = 0;
			while (i < this.sheetCount)
			{
				// Same walk as the name overload, but matched by position. A sheetNo outside
				// 0..sheetCount-1 returns -1 without moving the stream.
				if (i == sheetNo)
				{
					if (this.Seek(p.lbPlyPos) < 0)
					{
						return -1;
					}

					//対象シートのXF情報を収集するクラス
					this.cellReadCtrl = new CellReadCtrl();

					return i;
				}
				i++;
				p = p.next;
			}
			return -1;
		}

		/// <summary>
		/// Excelファイルから１レコードを取得する
		/// </summary>
		/// <param name="id">IDレベル</param>
		/// <param name="len">レングス</param>
		/// <returns>0:正常/-1:異常</returns>
		internal int ReadRecord(ref short id, ref short len)
		{
			short newId  = -1;
			short newLen = -1;

			//Idとレングスを取得する
			if (this.ReadHeader(ref newId, ref newLen) != 4)
			{
				return -1;
			}
			else
			{
				// id and len are set before the range check, so the caller sees the header even
				// when -1 is returned. A length of 32768 or more reads as negative as a short and
				// is rejected.
				id  = newId;
				len = newLen;
				//レングスが8224よりも大きければエラー
				if (len < 0 || len > 8224)
				{
					return -1;
				}
				// A zero-length record succeeds without any read, and buffer still holds the
				// previous record's bytes.
				if (len <= 0)
				{
					return 0;
				}
			}

			//データを読み込む
			int l = len;
			if (this.ReadStream(this.buffer, l) != l)
			{
				return -1;
			}

			return 0;
		}

		/// <summary>
		/// 指定位置のセルのデータを検索して、オブジェクトへデータを格納する
		/// </summary>
		/// <param name="x">x方向の位置</param>
		/// <param name="y">y方向の位置</param>
		/// <param name="cellStatus">RK,LABEL,LABLESST,RSTRING,NUMBER,BLANK,BOOLERRなどのフラグ</param>
		/// <param name="num">RKの時のlong型変数</param>
		/// <param name="dbl">LABLESSTの時のstring型変数</param>
		/// <param name="s">RSTRINGの時のstring型変数</param>
		/// <param name="pos">検索開始位置</param>
		/// <returns>0:正常/-1:異常</returns>
		internal int GetCellData(int x, int y, ref int cellStatus, ref int num, ref double dbl, ref string s, int pos)
		{
			// Scans records from pos until one matches column x and row y, and returns through
			// cellStatus, num, dbl and s. If the records run out first, 0 is returned with
			// cellStatus still -1.
			short id = -1;
			short len = -1;
			cellStatus = -1;

			//INDEXレコードから算出した現在のシートのトップレコードの位置へファイルポインタを移動する。
			this.Seek(pos);

			int a;
			int firstColumnNO;
			int lastColumnNO;
			int k;
			RK rk = null;
			bool fSign = false;

			while (this.ReadRecord(ref id, ref len) == 0)
			{
				//Id毎に文字列の取得要なレコードの処理を行う
				switch (id & 0xFF)
				{
					// Cases match on the low byte of id only, so for example 0x0204 falls into the
					// 0x0004 case and 0x0203 into 0x0003. An EOF or DBCELL record ends the search
					// with -1.
					case (0x000a):	//EOF
					case (0x00d7):	//DBCELL
						return -1;

					case (0x0004):
					case (0x00d6):	//LABEL
						LABEL label  = new LABEL(this.buffer);
						if (x != label.col || y != label.rw)
						{
							break;
						}
						cellStatus = (int)CellStatus.XLS_CL_LABEL;
						if ((label.cch != 0) && (label.rgch != null))
						{
							s = XlsShared.GetUniString(label.rgch, 0, 1);
						}
						return 0;

					// The cell text is looked up by its isst index in the table that LoadSheetList
					// built.
					case (0x00fd): { //LABELSST
							LABELSST labelSst = new LABELSST(this.buffer);
							if (x != labelSst.col || y != labelSst.rw)
							{
								break;
							}
							cellStatus = (int)CellStatus.XLS_CL_LABEL;
							s = this.sharedString.GetString((int)labelSst.isst);
							return 0;
						}

					// The record is loaded into cellReadCtrl.rkRec before the position check, so a
					// record that does not match still replaces the cached cells.
					case (0x00bd):	//MULRK
						rk = new RK(this.buffer);
						this.cellReadCtrl.rkCount = 0;
						this.cellReadCtrl.sx = rk.col;
						this.cellReadCtrl.sy = rk.rw;
						// The last column is read from the record's final 2 bytes. For columns
						// 2..4 that gives multiRKCount = 3, which LimitRKCount then caps.
						this.cellReadCtrl.ex = XlsBitConverter.ToInt16(this.buffer, len - 2);
						this.cellReadCtrl.multiRKCount = this.cellReadCtrl.ex - this.cellReadCtrl.sx + 1;
						this.cellReadCtrl.multiRKCount = this.LimitRKCount(this.cellReadCtrl.multiRKCount, len);
						if (this.cellReadCtrl.multiRKCount < 1)
							return 0;
						int MULRKcnt = this.cellReadCtrl.multiRKCount;
						k = 0;
						while (k < MULRKcnt)
						{
							RKREC rkrec = new RKREC(this.buffer, 4 + k * 6);
							this.cellReadCtrl.rkRec[k] = rkrec;
							k++;
						}

						// Once x is inside the range, the offset from sx picks the cell: x = 3
						// with sx = 2 reads rkRec[1].
						if ((x < this.cellReadCtrl.sx || x > this.cellReadCtrl.ex) || y != this.cellReadCtrl.sy)
							break;
						if (x - this.cellReadCtrl.sx >= this.cellReadCtrl.multiRKCount)
							break;
						cellStatus = (int)CellStatus.XLS_CL_DOUBLE;
						// セル数を格納
						this.cellReadCtrl.rkCount = x - this.cellReadCtrl.sx;

						// When RKToDouble reports an integral value, the cell is reported as
						// XLS_CL_NUM with num truncated to int; otherwise it stays XLS_CL_DOUBLE
						// in dbl.
						dbl = XlsStorage.RKToDouble(this.cellReadCtrl.rkRec[this.cellReadCtrl.rkCount].rk, ref fSign);
						if (fSign == true)
						{
							cellStatus = (int)CellStatus.XLS_CL_NUM;
							num = (int)dbl;
						}
						return 0;

					case (0x00be): { //MULBLANK
							MULBLANK m= new MULBLANK(this.buffer);
							firstColumnNO = m.colFirst;
							a = m.rw;
							// Any column from colFirst to the last column on the row matches, and
							// it is reported as an empty cell.
							lastColumnNO = XlsBitConverter.ToInt16(this.buffer, len - 2);
							if ((x < firstColumnNO || x > lastColumnNO) || y != a)
								break;
							cellStatus = (int)CellStatus.XLS_CL_NONE;
							return 0;
						}

					case (0x0001): { // BLANK
							BLANK blank = new BLANK(this.buffer);
							if (x != blank.col || y != blank.rw)
							{
								break;
							}
							cellStatus = (int)CellStatus.XLS_CL_NONE;
							return 0;
						}

					case (0x0003): { //NUMBER
							NUMBER n = new NUMBER(this.buffer);
							if (x != n.col || y != n.rw)
							{
								break;
							}
							cellStatus = (int)CellStatus.XLS_CL_DOUBLE;
							dbl = n.num;
							return 0;
						}

					case (0x007e): { //RK
							rk = new RK(this.buffer);
							if (x != rk.col || y != rk.rw)
							{
								break;
							}
							cellStatus = (int)CellStatus.XLS_CL_DOUBLE;
							dbl = XlsStorage.RKToDouble(rk.rkrec.rk, ref fSign);
							if (fSign == true)
							{
								cellStatus = (int)CellStatus.XLS_CL_NUM;
								num = (int)dbl;
							}
							return 0;
						}

					// A formula on another cell is skipped like any other record.
					case (0x0006):	//FORMULA
						FORMULA f = new FORMULA(this.buffer);
						if (x != f.col || y != f.rw)
						{
							break;
						}

						cellStatus = (int)CellStatus.XLS_CL_DOUBLE;
						// 0xFFFF (read as -1) at offset 12 means the result is not a plain double;
						// byte 6 gives its kind and byte 8 its bool or error value.
						int chk = XlsBitConverter.ToInt16(this.buffer, 12);
						if (chk == -1)
						{
							// Bool results give dbl -1.0 for true and 0.0 for false. Error results
							// give a fixed text in s and a code from 1.0 (#DIV/0!) to 7.0
							// (#NULL!), with any unknown byte treated as #NULL!.
							RESULT result = (RESULT)this.buffer[6];
							byte tmpVal = this.buffer[8];
							switch(result)
							{
								//bool
								case (RESULT.XLS_FORMULA_BOOL):
									cellStatus = (int)CellStatus.XLS_CL_BOOLERR;
									if (tmpVal != 0)
									{
										dbl = -1.0;
									}
									else
									{
										dbl = 0.0;
									}
									return 0;
								
								//Err
								case (RESULT.XLS_FORMULA_ERR):
									cellStatus = (int)CellStatus.XLS_CL_BOOLERR;
									switch(tmpVal)
									{
										case 0x07:
											s = "#DIV/0!";
											dbl = 1.0;
											break;
										case 0x0F:
											s = "#VALUE!";
											dbl = 2.0;
											break;
										case 0x17:
											s = "#REF!";
											dbl = 3.0;
											break;
										case 0x1D:
											s = "#NAME?";
											dbl = 4.0;
											break;
										case 0x24:
											s = "#NUM!";
											dbl = 5.0;
											break;
										case 0x2A:
											s = "#N/A";
											dbl = 6.0;
											break;
										default : //0x00
											s = "#NULL!";
											dbl = 7.0;
											break;
									}
									return 0;

								//string
								case (RESULT.XLS_FORMULA_STRING):
									// A string result is held in a following 0x0207 record. X and
									// Y store this cell, and continue moves the outer loop on to
									// read it.
									cellStatus = (int)CellStatus.XLS_CL_LABEL;
									s = "";
									this.X = f.col;
									this.Y = f.rw;
									continue;
								
								default:
									this.X = f.col;
									this.Y = f.rw;
									continue;
							}
						}
						else
						{
							cellStatus = (int)CellStatus.XLS_CL_DOUBLE;
							dbl = f.num;
						}
						return 0;

					// Only an 0x0207 record whose cell equals the pending X and Y is used; this
					// also requires the earlier FORMULA record to have been seen during this scan.
					case (0x0007):	//STRING
						if (x != this.X || y != this.Y || id != 0x0207)
						{
							break;
						}
						cellStatus = (int)CellStatus.XLS_CL_LABEL;

						// The 2-byte count is a character count; when bit 0 of the flag byte is
						// set, it is doubled to a byte length before the text is read.
						int chkstr = XlsBitConverter.ToInt16(this.buffer, 0);
						if ((this.buffer[2] & 0x0001) != 0)
							chkstr = chkstr * 2;

						s = XlsShared.GetString(this.buffer, 2, chkstr, true);
						// x and y are reset only in this method's own copies. X and Y go back to
						// 0xFFFF, so a later STRING record cannot match the same cell.
						x = 0;
						y = 0;
						this.X = 0xFFFF;
						this.Y = 0xFFFF;
						return 0;

					// Same codes as a formula's bool or error result, read from the BOOLERR fields
					// instead of raw buffer offsets.
					case (0x0005): { //BOOLERR
							BOOLERR boolerr = new BOOLERR(this.buffer);
							if (x == boolerr.col && y == boolerr.rw)
							{
								cellStatus = (int)CellStatus.XLS_CL_BOOLERR;
								if (boolerr.fError == 0)
								{
									if (boolerr.bBoolErr != 0)
									{
										dbl = -1.0;
									}
									else
									{
										dbl = 0.0;
									}
								} 
								else 
								{
									switch(boolerr.bBoolErr)
									{
										case 0x07:
											s = "#DIV/0!";
											dbl = 1.0;
											break;
										case 0x0F:
											s = "#VALUE!";
											dbl = 2.0;
											break;
										case 0x17:
											s = "#REF!";
											dbl = 3.0;
											break;
										case 0x1D:
											s = "#NAME?";
											dbl = 4.0;
											break;
										case 0x24:
											s = "#NUM!";
											dbl = 5.0;
											break;
										case 0x2A:
											s = "#N/A";
											dbl = 6.0;
											break;
										default : //0x00
											s = "#NULL!";
											dbl = 7.0;
											break;
									}
								}
								return 0;
							}
							break;
						}
					// Any record that is not a cell record is passed over.
					default:
						break;
				}
			}

			// Reached only when ReadRecord fails, so cellStatus is still -1 unless a formula set
			// it to XLS_CL_LABEL while waiting for its STRING record.
			return 0;
		}

		/// <summary>
		/// Returns the next cell at or after offset: x, y, xf, s or dbl, and type (0 blank, 1 text,
		/// 2 number). The return value is the offset to pass in on the next call, 0 at the sheet's
		/// 0x0A record and -1 on failure. A negative offset only resets cellReadCtrl and returns
		/// the saved readOffset.
		/// </summary>
		internal int GetReadBin(int sheetNo, ref int x, ref int y, ref int xf, ref string s, ref int type, ref double dbl, ref int num, ref string formulaString, int offset, int sOffset)
		{
			short id = -1;
			short len = -1;
			int a = 0;
			int i = 0;

			// Moving to another sheet clears isBlank, so cells cached for the previous sheet are
			// handed out as blanks from xfno.
			if (this.readSheetNo != sheetNo)
			{
				this.isBlank = false;
				this.readSheetNo = sheetNo;
			}

			if (offset < 0)
			{
				this.cellReadCtrl = new CellReadCtrl();
				return this.readOffset;
			}
			else
			{
				this.readOffset = offset;
			}
			// The stream is placed at offset on every call, so the returned offset is the only
			// link between calls.
			this.Seek(offset);

			bool fSign = false;
			// Pending cells are served only when offset is past sOffset. For MULRK columns 2..4
			// the first call gives x = 2, the next two give 3 and 4 from rkRec[1] and rkRec[2],
			// and the last one moves readOffset past the record.
			if (offset > sOffset)
			{
				if (this.cellReadCtrl.multiRKCount > 0 && this.isBlank == true)
				{
					this.cellReadCtrl.rkCount++;
					x = this.cellReadCtrl.sx++;
					y = this.cellReadCtrl.sy;
					xf = this.cellReadCtrl.rkRec[this.cellReadCtrl.rkCount].ixfe;
					type = 2;
					this.cellReadCtrl.multiRKCount--;
					dbl = XlsStorage.RKToDouble(this.cellReadCtrl.rkRec[this.cellReadCtrl.rkCount].rk, ref fSign);
					if (this.cellReadCtrl.multiRKCount == 0)
					{
						this.readOffset = this.readOffset + this.readLength;
						this.readLength = 0;
					}
					return this.readOffset;
				}
				else
				{
					// The blank path takes each cell's format from xfno at the same index that the
					// number path uses in rkRec.
					this.isBlank = false;
					if (this.cellReadCtrl.multiRKCount > 0)
					{
						this.cellReadCtrl.rkCount++;
						x = this.cellReadCtrl.sx++;
						y = this.cellReadCtrl.sy;
						type = 0;
						xf = this.xfno[this.cellReadCtrl.rkCount];
						this.cellReadCtrl.multiRKCount--;
						if (this.cellReadCtrl.multiRKCount == 0)
						{
							this.readOffset = this.readOffset + this.readLength;
							this.readLength = 0;
						}
						return this.readOffset;
					}
				}
			}

			RK rk = null;
			while (this.ReadRecord(ref id, ref len) == 0)
			{
				// 0x01BE records are skipped whole, and readOffset moves past them so the returned
				// offset stays in line with the stream.
				if (id == 0x01be)
				{
					this.readOffset = this.readOffset + len + 4;
					continue;
				}
				switch (id & 0xFF)
				{
					// These ids end the read with -1 instead of being skipped.
					case (0x005d):
					case (0x007f):
					case (0x00ec):
						return -1;

					// At the sheet's 0x0A record, readOffset and readLength are cleared and 0 is
					// returned, which marks the end of the sheet.
					case (0x000A):
						this.readOffset = 0;
						this.readLength = 0;
						return 0;

					case (0x0001): { // BLANK
							BLANK blank = new BLANK(this.buffer);
							x = blank.col;
							y = blank.rw;
							xf = blank.ixfe;
							type = 0;
							// Adding len + 4 (4 is the record header) makes the returned offset
							// point at the next record.
							this.readOffset = this.readOffset + len + 4;
							return this.readOffset;
						}

					case (0x0004):
					case (0x00d6):	//LABEL
						LABEL label  = new LABEL(this.buffer);
						x = label.col;
						y = label.rw;
						xf = label.ixfe;
						type = 1;
						if ((label.cch != 0) && (label.rgch != null))
						{
							s = XlsShared.GetUniString(label.rgch, 0, 1);
						}
						this.readOffset = this.readOffset + len + 4;
						return this.readOffset;

					case (0x00fd): { //LABELSST
							LABELSST labelSst = new LABELSST(this.buffer);
							x = labelSst.col;
							y = labelSst.rw;
							xf = labelSst.ixfe;
							type = 1;
							s = this.sharedString.GetString((int)labelSst.isst);
							this.readOffset = this.readOffset + len + 4;
							return this.readOffset;
						}

					// Only the first cell is returned here, and readOffset stays at this record.
					// The next call seeks back to it and serves the rest through the pending-cell
					// branch.
					case (0x00be): { //MULBLANK
							MULBLANK m= new MULBLANK(this.buffer);
							this.cellReadCtrl.rkCount = 0;
							this.cellReadCtrl.sx = m.colFirst;
							this.cellReadCtrl.sy = m.rw;
							this.cellReadCtrl.ex = XlsBitConverter.ToInt16(this.buffer, len - 2);
							this.cellReadCtrl.multiRKCount = this.cellReadCtrl.ex - this.cellReadCtrl.sx + 1;
							// The cell count is limited by both the xfno capacity of 256 and the
							// length of rgixfe.
							int xfCount = Math.Min(m.rgixfe.Length, this.xfno.Length);
							if (this.cellReadCtrl.multiRKCount > xfCount)
							{
								this.cellReadCtrl.multiRKCount = xfCount;
							}
							Array.Copy(m.rgixfe, this.xfno, xfCount);
							x = this.cellReadCtrl.sx++;
							y = this.cellReadCtrl.sy;
							type = 0;
							xf = this.xfno[this.cellReadCtrl.rkCount];
							this.cellReadCtrl.multiRKCount--;
							this.readLength = len + 4;
							return this.readOffset;
						}

					case (0x0003): { //NUMBER
							NUMBER n = new NUMBER(this.buffer);
							x = n.col;
							y = n.rw;
							xf = n.ixfe;
							type = 2;
							dbl = n.num;
							this.readOffset = this.readOffset + len + 4;
							return this.readOffset;
						}

					case (0x007e): { //RK
							rk = new RK(this.buffer);
							x = rk.col;
							y = rk.rw;
							xf = rk.rkrec.ixfe;
							type = 2;
							dbl = XlsStorage.RKToDouble(rk.rkrec.rk, ref fSign);
							this.readOffset = this.readOffset + len + 4;
							return this.readOffset;
						}
					// A MULRK record sets isBlank so that the later calls take formats and values
					// from rkRec. A record too short to hold even one cell is skipped whole.
					case (0x00bd): {
							rk = new RK(this.buffer);
							this.cellReadCtrl.rkCount = 0;
							this.cellReadCtrl.sx = rk.col;
							this.cellReadCtrl.sy = rk.rw;
							this.cellReadCtrl.ex = XlsBitConverter.ToInt16(this.buffer, len - 2);
							this.cellReadCtrl.multiRKCount = this.cellReadCtrl.ex - this.cellReadCtrl.sx + 1;
							this.cellReadCtrl.multiRKCount = this.LimitRKCount(this.cellReadCtrl.multiRKCount, len);
							if (this.cellReadCtrl.multiRKCount < 1)
							{
								this.readOffset = this.readOffset + len + 4;
								return this.readOffset;
							}
							int cnt = this.cellReadCtrl.multiRKCount;
							a = 0;
							while (a < cnt)
							{
								RKREC rkrec = new RKREC(this.buffer, 4 + a * 6);
								this.cellReadCtrl.rkRec[a] = rkrec;
								a++;
							}
							x = this.cellReadCtrl.sx++;
							y = this.cellReadCtrl.sy;
							xf = this.cellReadCtrl.rkRec[this.cellReadCtrl.rkCount].ixfe;
							type = 2;
							this.cellReadCtrl.multiRKCount--;
							dbl = XlsStorage.RKToDouble(this.cellReadCtrl.rkRec[this.cellReadCtrl.rkCount].rk, ref fSign);
							this.isBlank = true;
							this.readLength = len + 4;
							return this.readOffset;
						}

					case (0x0006):	//FORMULA
						// The formula text is built from the raw buffer before the result is
						// decoded, so formulaString is set even when the loop then goes on to the
						// next record.
						formulaString = ParseFormula.FormulaToString(id, buffer, null);
						FORMULA f  = new FORMULA(this.buffer);
						x = f.col;
						y = f.rw;
						xf = f.ixfe;
						// The same 0xFFFF test as in GetCellData, but bool and error results come
						// back as text with type 1.
						i = XlsBitConverter.ToInt16(this.buffer, 12);
						if (i == -1)
						{
							RESULT result = (RESULT)this.buffer[6];
							byte tmpVal = this.buffer[8];
							switch(result)
							{
								case (RESULT.XLS_FORMULA_BOOL): //bool
									type = 1;
									if (tmpVal != 0)
									{
										s = "TRUE";
									}
									else
									{
										s = "FALSE";
									}
									this.readOffset = this.readOffset + len + 4;
									return this.readOffset;
								case (RESULT.XLS_FORMULA_ERR): //Err
									type = 1;
									switch(tmpVal)
									{
										case 0x07:
											s = "#DIV/0!";
											break;
										case 0x0F:
											s = "#VALUE!";
											break;
										case 0x17:
											s = "#REF!";
											break;
										case 0x1D:
											s = "#NAME?";
											break;
										case 0x24:
											s = "#NUM!";
											break;
										case 0x2A:
											s = "#N/A";
											break;
										default : //0x00
											s = "#NULL!";
											break;
									}
									this.readOffset = this.readOffset + len + 4;
									return this.readOffset;

								// s is set to null and the loop goes on. The following 0x0207
								// record then returns the text while x, y and xf still hold this
								// formula's cell.
								case (RESULT.XLS_FORMULA_STRING): //string
									type = 1;
									s = null;
									this.readOffset = this.readOffset + len + 4;
									continue;
								
								// A result of any other kind is skipped, but x, y and xf stay set
								// from this formula.
								default:
									this.readOffset = this.readOffset + len + 4;
									continue;
							}
						}
						else
						{
							type = 2;
							dbl = f.num;
						}
						this.readOffset = this.readOffset + len + 4;
						return this.readOffset;

					// Only the full id 0x0207 is used. Any other record whose low byte is 0x07
					// leaves the switch without moving readOffset.
					case (0x0007): //String
						if (id != 0x0207)
						{
							break;
						}
						type = 1;
						// The character count is doubled when bit 0 of the flag byte marks 2-byte
						// characters.
						int chklen = XlsBitConverter.ToInt16(this.buffer, 0);
						if ((this.buffer[2] & 0x0001) != 0)
							chklen = chklen * 2;
						s = XlsShared.GetString(this.buffer, 2, chklen, true);
						this.readOffset = this.readOffset + len + 4;
						return this.readOffset;

					case (0x0005): { //BOOLERR
							BOOLERR boolerr = new BOOLERR(this.buffer);
							x = boolerr.col;
							y = boolerr.rw;
							xf = boolerr.ixfe;
							type = 1;
							if (boolerr.fError == 0)
							{
								if (boolerr.bBoolErr != 0)
								{
									s = "TRUE";
								}
								else
								{
									s = "FALSE";
								}
							} 
							else 
							{
								switch(boolerr.bBoolErr)
								{
									case 0x07:
										s = "#DIV/0!";
										break;
									case 0x0F:
										s = "#VALUE!";
										break;
									case 0x17:
										s = "#REF!";
										break;
									case 0x1D:
										s = "#NAME?";
										break;
									case 0x24:
										s = "#NUM!";
										break;
									case 0x2A:
										s = "#N/A";
										break;
									default : //0x00
										s = "#NULL!";
										break;
								}
							}
							this.readOffset = this.readOffset + len + 4;
							return this.readOffset;
						}
					// Records that are not cell records are stepped over by adding their full size
					// to readOffset.
					default:
						this.readOffset = this.readOffset + len + 4;
						break;
				}
			}

			// Reached when a header or data read fails before any cell or end record is found.
			return -1;
		}


		#region ゼロから作り直した数値や文字列の取得に利用するメソッド
		/// <summary>
		/// Idとレングスを取得する
		/// </summary>
		/// <param name="id">IDレベル</param>
		/// <param name="len">レングス</param>
		/// <returns>0：バッファオーバーエラー、4：読み込まれたバッファ・レングス</returns>
		internal int ReadHeader(ref short id, ref short len)
		{
			// The local 2-byte array hides the field buffer, so reading a header leaves the last
			// record's data in place.
			int reclen = 0;
			byte[] buffer = new byte[2];

			// A read that gets 0 bytes gives 0 at once; each field takes 2 bytes, so 4 means both
			// id and len were set.
			if (this.ReadStream(buffer, 2) == 0)
			{
				return 0;
			}
			reclen  += 2;
			id = XlsBitConverter.ToInt16(buffer, 0);

			if (this.ReadStream(buffer, 2) == 0)
			{
				return 0;
			}
			len = XlsBitConverter.ToInt16(buffer, 0);
			reclen  += 2;
			return reclen;
		}

		/// <summary>
		/// 指定したIDが単一セルのデータレコードかどうかを判定する
		/// </summary>
		/// <param name="id">IDレベル</param>
		/// <returns>true:データレコード/false:それ以外</returns>
		internal static bool IsValidDataId_SGL(int id)
		{
			// Full ids are compared, so 0x0004 and other values that share a low byte with these
			// ids return false.
			switch (id)
			{
				case 0x0201:	//BLANK
				case 0x0203:	//NUMBER
				case 0x00fd:	//LABELSST
				case 0x0204:	//LABEL
				case 0x027e:	//RK
				case 0x0006:	//FORMULA
				case 0x0205:	//BOOLERR
					return true;
				default:
					break;
			}
			return false;
		}

		/// <summary>
		/// 指定したIDが複数セルのデータレコードかどうかを判定する
		/// </summary>
		/// <param name="id">IDレベル</param>
		/// <returns>true:データレコード/false:それ以外</returns>
		internal static bool IsValidDataId_MUL(int id)
		{
			// True only for the two multi-cell record ids handled by GetCellData and GetReadBin.
			if (id == 0x00be || id == 0x00bd)
			{
				return true;
			}
			else
			{
				return false;
			}
		}

		/// <summary>
		/// MULRKレコードの長さと格納領域に収まるRK数を返す
		/// </summary>
		private int LimitRKCount(int count, short len)
		{
			// The record is 4 header bytes, 6 bytes per cell and a 2-byte last column, so len 24
			// allows (24 - 6) / 6 = 3 cells. The limit is also capped by the length of rkRec, so
			// the loops that fill it stay within the array.
			int max = Math.Min((len - 6) / 6, this.cellReadCtrl.rkRec.Length);
			return count > max ? max : count;
		}

		/// <summary>
		/// Decodes a 32-bit RK value. Bit 1 selects a signed integer in the upper 30 bits;
		/// otherwise those bits are the top of a double. Bit 0 divides the result by 100.
		/// isCanConvertLong reports whether the value is integral.
		/// </summary>
		internal static double RKToDouble(int rk, ref bool isCanConvertLong)
		{
			double ret;

			// The arithmetic shift keeps the sign: rk 0x0A gives 2.0, and rk 0x0B gives 2 / 100 =
			// 0.02.
			if ((rk & 0x0002) != 0)
			{
				ret = (double)(rk >> 2);
			}
			else
			{
				// The masked bits become the high 4 bytes of an 8-byte double with a zero low
				// half, as laid out by BitConverter in little-endian order; for example 0x3FF00000
				// gives 1.0.
				byte[] buf = new byte[8];
				Array.Copy(BitConverter.GetBytes((int)0), 0, buf, 0, 4);
				Array.Copy(BitConverter.GetBytes((int)(rk & 0xFFFFFFFC)), 0, buf, 4, 4);
				ret = BitConverter.ToDouble(buf, 0);
			}

			if ((rk & 0x0001) != 0)
			{
				ret /= 100.0;
			}

			isCanConvertLong = false;
			// A plain integer RK is always integral. Otherwise the result is tested after scaling,
			// so 0.02 gives false while 100 / 100 = 1.0 gives true.
			if ((rk & 0x0003) == 0x0002)
			{
				isCanConvertLong = true;
			}
			else
			{
				if ((int)ret == ret)
				{
					isCanConvertLong = true;
				}
			}
			return ret;
		}
		#endregion
		#endregion
	}
}
