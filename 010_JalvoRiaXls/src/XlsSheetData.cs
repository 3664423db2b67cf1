/*
 * Holds one worksheet's state for building or reading a BIFF (.xls) workbook and answers per-sheet
 * queries about column widths, row heights, zoom, margins, visibility and protection. Nearly every
 * method branches on xlsBookData.isReadMode: in write mode it reads or updates in-memory record
 * lists and record structs, and in read mode it scans records from xlsBookData.baseXlsStorage,
 * decrypting each record body when the storage's crypt reports decryption is done. The constructor
 * points data.sheetDataList at several of this object's own lists, so both reach the same
 * instances. Read-mode column and row lookups keep a resumable cursor in xlsBookData between calls
 * and reset it when the current sheet changes or a negative index is passed. CopyTo duplicates
 * this state into another sheet.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Text;

using System.Drawing;
using System.Drawing.Printing;

using JalvoRia.ExcelCreator;

namespace JalvoRia.Xls
{
	/// <summary>
	/// 操作用の実データ
	/// </summary>
	internal partial class XlsSheetData : XlsDisposable
	{
#region DLLIMPORT
		/// <summary>
		/// Win32 entry points for global memory handles and printer capability queries, reached
		/// through platform invoke.
		/// </summary>
		[DllImport("kernel32.dll")]
		static extern IntPtr GlobalLock(IntPtr hMem);
		[DllImport("kernel32.dll")]
		static extern bool GlobalUnlock(IntPtr hMem);
		[DllImport("kernel32.dll")]
		static extern IntPtr GlobalFree(IntPtr hMem);
		[DllImport("winspool.drv")]
		private static extern int DeviceCapabilities(string device,
			string port, int capability, IntPtr outputBuffer, IntPtr deviceMode);
#endregion

		#region パラメータ
		/// <summary>
		/// Standard Win32 capability indexes for DeviceCapabilities: DC_PAPERNAMES asks for paper
		/// names and DC_PAPERS for paper identifiers.
		/// </summary>
		private const int DC_PAPERNAMES = 16;
		private const int DC_PAPERS = 2;
		#endregion

		#region 実データ
		/// <summary>
		/// Owning book. Every query method checks that it and its baseXlsStorage are set, and
		/// returns SheetNotYet otherwise.
		/// </summary>
		internal XlsBookData	xlsBookData			=null;		// ブックデータ
		internal int			currentX			=0;			// 現在のX位置
		internal int			currentY			=0;			// 現在のY位置
		internal short			sx					=0;			// データスタートX位置
		internal short			ex					=0;			// データ終了X位置
		internal int			dataSize			=0;			// データのバイトサイズ
		internal int			rowCount			=0;			// 行データ数
		internal int			blockCount			=0;			// 処理行数(ファイルへ吐き出すサイズ)のブロック数
		internal XlsList		init				=new XlsList();	// シート情報 システムが良しなに作る
		internal XlsList		init2				=new XlsList();	// シート情報 ユーザ変更可能
		internal XlsList		colWidth			=new XlsList();	// 列幅
		internal MERGECELL		MERGECELL			=new MERGECELL();// セル結合
		/// <summary>
		/// Cached standard column width. Zero means none is known, so GetColWidth falls back to the
		/// book's defaultColWidth.
		/// </summary>
		internal short			standWidth			=0;			// シート標準幅
		internal XlsList		mergeCell			=new XlsList();	// 結合セル
		internal XlsList		pageBreakV			=new XlsList();	// 垂直改ページ
		internal XlsList		pageBreakH			=new XlsList();	// 水平改ページ
		internal XlsList		row1				=new XlsList();	// 1行目
		internal XlsList		row2				=new XlsList();	// 2行目
		/// <summary>
		/// Visibility state that GetSheetState returns in write mode.
		/// </summary>
		internal short			sheetState			=0;			// シートステート
		/// <summary>
		/// The constructor points its sheetDataList at mergeCell, colWidth, rowHeight, xlsVarName,
		/// sPoint and ePoint, so changes made through either path reach the same objects.
		/// </summary>
		internal XlsListEx		data				=new XlsListEx();	// データ
		internal XlsListEs		rowHeight			=new XlsListEs();	// 行の高さ
		internal bool			isFit				=false;		// シートを合わせて印刷するか否か
		internal XlsList		chart				=new XlsList();	// チャート境界線
		internal XlsList		comment				=new XlsList();	// コメント
		internal XlsList		sort				=new XlsList();
		internal XlsList		end					=new XlsList();
		internal PageBreak		pageRowBreak		=new PageBreak();	// 各列で指定した範囲を再ページングする行
		internal PageBreak		pageColBreak		=new PageBreak();	// 各行で指定した範囲を再ページングする列
		internal ushort			printGridLines		=0;
		internal ushort			printHeadNo			=0;
		internal ushort			printHCenter		=0;			// 中央寄せ左右
		internal ushort			printVCenter		=0;			// 中央寄せ上下
		internal byte[]			codeName			=null;		// CodeName
		/// <summary>
		/// Shared with data.sheetDataList. The constructor starts sPoint at 1&lt;&lt;24 (16777216)
		/// and ePoint at -1, so the range begins with its start after its end.
		/// </summary>
		internal RefValue<int>	sPoint				=new RefValue<int>();
		internal RefValue<int>	ePoint				=new RefValue<int>();
		/// <summary>
		/// Set by SetGridMode and copied by CopyTo. It starts at 1.
		/// </summary>
		internal short			isDispGrid			=1;			// グリッドの表示
		internal int			attrReset			=0;

		internal WINDOW2		WINDOW2				=new WINDOW2();
		internal SETUP			SETUP				=new SETUP();
		internal SETUP2			SETUP2				=new SETUP2();
		internal WINDOW			WINDOW				=new WINDOW();
		internal GCW			GCW					=new GCW();
		internal WSBOOL			WSBOOL				=new WSBOOL();
		internal INDEX			INDEX				=new INDEX();

		internal DEFAULTROWHEIGHT	DEFAULTROWHEIGHT	=new DEFAULTROWHEIGHT();
		internal DEFCOLWIDTH	DEFCOLWIDTH			=new DEFCOLWIDTH();
		internal SCL			SCL					=new SCL();
		internal GUTS			GUTS				=new GUTS();
		internal MARGIN			MARGIN				=new MARGIN();
		internal byte[]			header				=null;
		internal byte[]			footer				=null;
		internal byte[]			printerEnv			=null;
		internal byte[]			selectCell			=null;

		internal string			refSheets			=null;
		internal XlsVarName		xlsVarName			=new XlsVarName();

		internal List<ConditionalFormatting> conditionalFormattings = null;
		internal List<Hyperlink> hyperlinks = null;
		internal XlsList		dv					=new XlsList();
		/// <summary>
		/// The constructor sizes this table to 1024 bits.
		/// </summary>
		internal BitTable		textBoxVarName		=new BitTable();
		#endregion

		#region 旧データ
		internal BiffString		sheetName			=null;
		internal byte[]			sheetOfs			=null;
		/// <summary>
		/// Read by GetTabSelected. CopyTo always clears it on the destination.
		/// </summary>
		internal bool			isTabSelected		=false;		// 作成時にタブが選択されているか否か
		internal List<string>	refSheetTable		=new List<string>();
		#endregion

		#region 埋め込みバイトデータ
		internal XlsList		printerEnv3c		=new XlsList();	// プリンタ設定保存用;
		#endregion

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public XlsSheetData()
		{
			// These assignments make the shared lists aliases, not copies. Replacing one of these
			// fields later would break the link with data.sheetDataList.
			this.data.sheetDataList.list00e5	=this.mergeCell;
			this.data.sheetDataList.list007d	=this.colWidth;
			this.data.sheetDataList.list0208	=this.rowHeight;
			this.data.sheetDataList.xlsVarName	=this.xlsVarName;
			this.data.sheetDataList.sPoint		=this.sPoint;
			this.data.sheetDataList.ePoint		=this.ePoint;
			// 1<<24 is 16777216.
			this.sPoint.value 					=1<<24;
			this.ePoint.value 					=-1;
			this.textBoxVarName.SetBitSize(1024);
		}
		/// <summary>
		/// Disposes the owned lists only on the explicit path (disposing true). The disposed flag
		/// is set on every call, so a second call does nothing.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( !disposed ) 
			{
				if( disposing )
				{
					this.pageRowBreak.Dispose();
					this.pageColBreak.Dispose();
					this.init.Dispose();
					this.init2.Dispose();
					this.colWidth.Dispose();
					this.mergeCell.Dispose();
					this.pageBreakV.Dispose();
					this.pageBreakH.Dispose();
					this.row1.Dispose();
					this.row2.Dispose();
					this.data.Dispose();
					this.rowHeight.Dispose();
					this.chart.Dispose();
					this.sort.Dispose();
					this.end.Dispose();
					this.dv.Dispose();
					
					this.xlsVarName.Dispose();
					this.printerEnv3c.Dispose();
					this.refSheetTable.Clear();
				}
			}
            disposed = true;
		}

		#region シート処理
		/// <summary>
		/// 処理データのコピー
		/// </summary>
		internal void CopyTo(ref XlsSheetData destination)
		{
			// Copies lists through their Copy methods and record structs through CopyTo(ref).
			// Scalar fields are assigned directly. A null destination returns without doing
			// anything.
			if( destination==null ) return;
			destination.init.Copy(this.init,false,false);
			destination.init2.Copy(this.init2,false,false);
			destination.colWidth.Copy(this.colWidth,true,false);
			destination.mergeCell.Copy(this.mergeCell,false,false);
			destination.pageBreakV.Copy(this.pageBreakV,false,false);
			destination.pageBreakH.Copy(this.pageBreakH,false,false);
			destination.row1.Copy(this.row1,false,false);
			destination.row2.Copy(this.row2,false,false);
			destination.data.Copy(this.data,true,false);
			this.rowHeight.CopyTo(ref destination.rowHeight);
			destination.chart.Copy(this.chart,true,false);
			destination.comment.Copy(this.comment,true,false);
			destination.sort.Copy(this.sort,false,false);
			destination.end.Copy(this.end,false,false);
			destination.dv.Copy(this.dv,false,false);
			destination.printerEnv3c.Copy(this.printerEnv3c,false,false);

			// リストデータの置き換え
			destination.currentX		=this.currentX;
			destination.currentY		=this.currentY;
			destination.sx				=this.sx;
			destination.ex				=this.ex;
			destination.rowCount		=this.rowCount;
			destination.blockCount		=this.blockCount;
			destination.dataSize		=this.dataSize;
			destination.isDispGrid		=this.isDispGrid;
			destination.sPoint.value		=this.sPoint.value;
			destination.ePoint.value		=this.ePoint.value;
			this.DEFCOLWIDTH.CopyTo(ref destination.DEFCOLWIDTH);
			this.DEFAULTROWHEIGHT.CopyTo(ref destination.DEFAULTROWHEIGHT);
			this.SETUP.CopyTo(ref destination.SETUP);
			this.SETUP2.CopyTo(ref destination.SETUP2);
			this.MARGIN.CopyTo(ref destination.MARGIN);
			this.MERGECELL.CopyTo(ref destination.MERGECELL);

			this.GCW.CopyTo(ref destination.GCW);
			this.WINDOW2.CopyTo(ref destination.WINDOW2);
			this.WSBOOL.CopyTo(ref destination.WSBOOL);
			this.WINDOW.CopyTo(ref destination.WINDOW);
			this.SCL.CopyTo(ref destination.SCL);
			this.GUTS.CopyTo(ref destination.GUTS);

			this.textBoxVarName.CopyTo(ref destination.textBoxVarName);

			destination.standWidth		=this.standWidth;
			destination.sheetState		=this.sheetState;
			// An existing destination codeName array is reused, so it must be at least as long as
			// the source, or Array.CopyTo throws. The same holds for header, footer and printerEnv
			// below.
			if( this.codeName!=null )
			{
				if( destination.codeName==null )
				{
					destination.codeName=new byte[codeName.Length];
				}
				this.codeName.CopyTo(destination.codeName,0);
			}
			destination.isFit			=this.isFit;
			this.xlsVarName.CopyTo(ref destination.xlsVarName);
			destination.refSheets		=this.refSheets;
			destination.printGridLines	=this.printGridLines;
			destination.printHeadNo		=this.printHeadNo;
			destination.printVCenter	=this.printVCenter;
			destination.printHCenter	=this.printHCenter;
			if( this.header!=null )
			{
				if( destination.header==null )
				{
					destination.header=new byte[header.Length];
				}
				this.header.CopyTo(destination.header,0);
			}
			if( this.footer!=null )
			{
				if( destination.footer==null )
				{
					destination.footer=new byte[footer.Length];
				}
				this.footer.CopyTo(destination.footer,0);
			}
			if( this.printerEnv!=null )
			{
				if( destination.printerEnv==null )
				{
					destination.printerEnv=new byte[printerEnv.Length];
				}
				this.printerEnv.CopyTo(destination.printerEnv,0);
			}
			// The selectCell array is assigned by reference, so both sheets then refer to the same
			// array.
			destination.selectCell=this.selectCell;
			// 改ページの処理
			this.pageRowBreak.CopyTo(ref destination.pageRowBreak);
			this.pageColBreak.CopyTo(ref destination.pageColBreak);
			// シート名の処理
			if( this.sheetName!=null )
			{
				// A fresh BiffString is created on every copy, so the destination never keeps its
				// previous name object.
				destination.sheetName=new BiffString();
				this.sheetName.CopyTo(ref destination.sheetName);
			}
			// 参照シートテーブル
			if( refSheetTable!=null )
			{
				// The destination's reference table is cleared first, so it ends up holding
				// exactly the source's entries, in the same order.
				destination.refSheetTable.Clear();
				for( int n=refSheetTable.Count,i=0;i<n;i++ )
				{
					destination.refSheetTable.Add(this.refSheetTable[i]);
				}
			}
			// タブの選択は解除
			destination.isTabSelected=false;
		}

		// データ自動挿入変数に関わらず、挿入するモードを設定する
		internal int VarInsertMode( VarInsertMode insertMode )
		{
			// insertMode is set through the type name, so the mode applies to every XlsVarName,
			// not only this sheet's. Always returns Succeed.
			XlsVarName.insertMode = (int)insertMode;

			return((int)XlsError.Succeed);
		}
		/// <summary>
		/// 詳細設定の表示指定
		/// </summary>
		/// <returns>
		/// -3  Excelシートが作られていない
		/// 0	0を表示しない
		/// 1	0を表示する
		/// エラーは負で戻り値します。
		/// </returns>
		internal int GetDspZeros()
		{
			// Write mode answers from bit 4 of the in-memory WINDOW2.grbit; for example, a grbit
			// of 0x10 gives 1.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			if( !this.xlsBookData.isReadMode )
			{
				return (WINDOW2.grbit>>4)&1;
			}
			short id=-1,size=-1;
			XlsStorage file=xlsBookData.baseXlsStorage;
			file.Seek();
			// Read mode walks records until a header read fails or a body comes back short. The
			// decryption offset is the current position minus size, which is where the record body
			// starts.
			while( file.ReadHeader(ref id,ref size)==XlsFileType.SIZE_HEADER_REC )
			{
				if( file.ReadStream(file.buffer,(uint)size)!=size ) break;
				if( file.crypt.IsDecryptDone() )
				{
					file.crypt.BiffRecDecrypt((uint)(file.Seek(0,(short)XlsFileType.SEEK_CUR)-size),(ushort)id,(ushort)(size),file.buffer);
				}
				// The first record with id 574 is parsed as WINDOW2 and its bit 4 is returned. If
				// no such record is found, the result is 1.
				if( id==574 )
				{
					WINDOW2 wnd2=new WINDOW2(file.buffer);
					return (wnd2.grbit>>4)&1;
				}
			}
			return 1;
		}
		/// <summary>
		/// シートの状態取得（表示非表示関係）
		/// </summary>
		/// <returns>
		/// -3  Excelシートが作られていない
		/// 0	表示
		/// 1	隠す
		/// 2	深い隠す
		/// エラーは負で戻り値します。
		/// </returns>
		internal int GetSheetState()
		{
			// Write mode returns the stored sheetState. Read mode needs sheetName to be set,
			// because it matches each BOUNDSHEET name byte for byte against sheetName.rgb.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null )
				return((int)XlsError.SheetNotYet);

			if( !this.xlsBookData.isReadMode )
			{
				return sheetState;
			}
			BOUNDSHEET bound=null;
			short id=-1,size=-1;
			XlsStorage file=xlsBookData.baseXlsStorage;
			file.Seek();
			while( file.ReadHeader(ref id,ref size)==XlsFileType.SIZE_HEADER_REC )
			{
				if( file.ReadStream(file.buffer,(uint)size)!=size ) break;
				if( file.crypt.IsDecryptDone() )
				{
					file.crypt.BiffRecDecrypt((uint)(file.Seek(0,(short)XlsFileType.SEEK_CUR)-size),(ushort)id,(ushort)(size),file.buffer);
				}
				if( id==(int)XL_RECORD.BOUNDSHEET )
				{
					bound=new BOUNDSHEET(file.buffer);
					if( XlsShared.ArrayEquals( bound.rgch, this.sheetName.rgb ) )
					{
						// The matching BOUNDSHEET grbit is returned unchanged. If no name matches,
						// the result is Succeed, which is 0.
						return bound.grbit;
					}
				}
			}
			return ((int)XlsError.Succeed);
		}
		/// <summary>
		/// シートの保護取得
		/// </summary>
		/// <returns>
		/// -3  Excelシートが作られていない
		/// 0	Protectなし
		/// -304 Protect
		/// </returns>
		internal int CheckProtectedSheet()
		{
			// Write mode reports the book-level isProtect flag. Read mode decides from the first
			// PROTECT record: a nonzero 16-bit flag at offset 0 gives Protect, otherwise Succeed.
			if( xlsBookData==null ||
				xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);
			if( !this.xlsBookData.isReadMode )
			{
				if( xlsBookData.isProtect )
					return((int)XlsError.Protect);
				else
					return((int)XlsError.Succeed);
			}
			else
			{
				short id=-1,size=-1;
				XlsStorage file=xlsBookData.baseXlsStorage;
				file.Seek();
				while( file.ReadHeader(ref id,ref size)==XlsFileType.SIZE_HEADER_REC )
				{
					if( file.ReadStream(file.buffer,(uint)size)!=size ) break;
					if( file.crypt.IsDecryptDone() )
					{
						file.crypt.BiffRecDecrypt((uint)(file.Seek(0,(short)XlsFileType.SEEK_CUR)-size),(ushort)id,(ushort)(size),file.buffer);
					}
					if( id==(short)XL_RECORD.PROTECT )
					{
						short protectFlag = XlsBitConverter.ToInt16( file.buffer, 0 );
						if( protectFlag!=0 )
							return((int)XlsError.Protect);
						else
							return((int)XlsError.Succeed);
					}
				}
				// No PROTECT record was found before the stream ended, so the sheet counts as
				// unprotected.
				return((int)XlsError.Succeed);
			}
		}
		#endregion

		#region 非シート処理
		/// <summary>
		/// 現在処理しているシートに名前を与える
		/// </summary>
		internal void SetSheetName( string sheetName )
		{
			// The BiffString is created lazily. SetString fills it through the ref argument and
			// returns the encoded bytes, which become rgb.
			if( this.sheetName==null )
			{
				this.sheetName=new BiffString();
			}
			this.sheetName.rgb=XlsShared.SetString(sheetName,ref this.sheetName);
		}
		/// <summary>
		/// シートの名前を得る
		/// </summary>
		internal string GetSheetName()
		{
			// Requires SetSheetName or CopyTo to have set sheetName. A grbit of 1 means UTF-16LE
			// bytes. Any other value is decoded with Encoding.Default, the system ANSI code page
			// on .NET Framework.
			if( this.sheetName.grbit==1 )
			{	//	Unicode
				return Encoding.Unicode.GetString(this.sheetName.rgb);
			}
			else
			{	//	Ansi
				return Encoding.Default.GetString(this.sheetName.rgb);
			}
		}
		/// <summary>
		/// このシートが作られたときにタブが選択されているか否かを設定する
		/// 設定は最終シートで行う
		/// </summary>
		internal int SetTabSelected( bool tabSelected )
		{
			this.isTabSelected=tabSelected;
			return((int)XlsError.Succeed);
		}
		/// <summary>
		/// このシートが作られたときにタブが選択されているか
		/// 否かを取り出す
		/// </summary>
		internal bool GetTabSelected()
		{
			return this.isTabSelected;
		}
		/// <summary>
		/// 列幅を設定する
		/// </summary>
		/// <param name="sx">開始列番号</param>
		/// <param name="ex">終了列番号</param>
		/// <param name="width">列幅</param>
		/// <returns>エラーは負で戻り値します</returns>
		internal int SetColWidth( int sx, int ex, int width )
		{
			// Columns must lie in 0..255 and the book must be in write mode. A reversed range is
			// swapped, so (5,2) becomes (2,5).
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null )
				return((int)XlsError.SheetNotYet);
			if( sx<0 ||
				sx>=256 ||
				ex<0 ||
				ex>=256 ) return((int)XlsError.Abscissa);
			if( this.xlsBookData.isReadMode ) return((int)XlsError.ReadOnly);
			{
				int work;
				if( sx>ex ) 
				{
					work=sx;
					sx=ex;
					ex=work;
				}
				// A non-negative width goes through ColReVal, and results above 25500 are
				// rejected. A negative width is passed on unconverted to the four-argument
				// overload.
				if( width>=0 )
				{
					width=ColReVal((int)(width));	//	256分率に計算
					if( width>25500 ) return((int)XlsError.Size);
				}
				short		col_first;
				short		col_last;
				ushort		col_dx;
				short		ixfe;
				short		grbit;

				short		id=-1,size=-1;
				byte[]		read=null;
				COLINFO		info		=new COLINFO();
				COLINFO		inb			=new COLINFO();
				this.colWidth.Top();
				// Walks COLINFO records in sorted order. The first record that fully covers
				// [sx,ex] is split so the requested range gets its own record, and the method
				// returns there.
				while( this.colWidth.SortedRead(ref id,ref size,ref read,0)==(int)XlsError.Succeed )
				{
					info.SetBytes(read);
					if( info.colFirst<=sx && info.colLast>=ex )
					{
						col_first=(short)info.colFirst;
						col_last=(short)info.colLast;
						col_dx=info.coldx;
						ixfe=info.ixfe;
						grbit=(short)info.grbit;

						// Exact match: the record is updated in place. When grbit is 3 and the GCW
						// bit for sx is set, coldx is forced to 0.
						if( col_first==sx && col_last==ex )
						{
							SetColWidth(sx,ex,width,info);
							if( info.grbit==3 )
							{
								if( IsBitOn(this.GCW.grbitGCW,sx)!=0 )
								{
									info.coldx=0;
									info.Update();
								}
							}
							return((int)XlsError.Succeed);
						}
						else 
						{
							// The range starts where the record starts. For example, record [2,10]
							// with request [2,4] becomes [2,4] with the new width, and a tail
							// [5,10] keeps the old ixfe, coldx and grbit. That tail is appended at
							// the return below.
							if( col_first==sx )
							{
								info.colFirst=(ushort)(sx);
								info.colLast=(ushort)(ex);
								SetColWidth(sx,ex,width,info);
								if( info.grbit==3 )
								{
									if( IsBitOn(this.GCW.grbitGCW,sx)!=0 )
									{
										info.coldx=0;
										info.Update();
									}
								}
								inb.SetBytes(info.GetBytes());
								inb.colFirst=(ushort)(ex+1);
								inb.colLast=(ushort)(col_last);
								inb.ixfe=ixfe;
								inb.coldx=col_dx;
								inb.grbit=(ushort)grbit;
							}
							else if( col_last==ex )
							{
								info.colLast=(ushort)(sx-1);
								info.Update();

								inb.SetBytes(info.GetBytes());
								inb.colFirst=(ushort)(sx);
								inb.colLast=(ushort)(ex);
								SetColWidth(sx,ex,width,inb);
								if( inb.grbit==1 )
								{
									if( IsBitOn(this.GCW.grbitGCW,sx)!=0 )
										inb.coldx=0;
								}
							}
							else
							{
								// The request lies strictly inside the record. For example, record
								// [2,10] with request [4,6] becomes [2,3]. The tail [7,10] is
								// appended here, and [4,6] with the new width is appended at the
								// return below.
								inb.ixfe=(short)GetXfno((int)DEFNO.COLWIDTH,sx,-1);
						
								info.colLast=(ushort)(sx-1);
								info.Update();

								inb.SetBytes(info.GetBytes());
								inb.colFirst=(ushort)(ex+1);
								inb.colLast=(ushort)(col_last);
								inb.ixfe=ixfe;
								inb.coldx=col_dx;
								inb.grbit=(ushort)grbit;
								this.colWidth.SortedAppend((short)XL_RECORD.COLINFO,12,inb.GetBytes(),0,(short)inb.colFirst,(short)inb.colLast,0,0);

								inb.SetBytes(info.GetBytes());
								inb.colFirst=(ushort)(sx);
								inb.colLast=(ushort)(ex);
								SetColWidth(sx,ex,width,inb);
								if( inb.grbit==1 )
								{
									if( IsBitOn(this.GCW.grbitGCW,sx)!=0 )
										inb.coldx=0;
								}
							}
						}
						// Appending happens only right before returning, so the sorted read loop
						// never sees a list it has changed.
						return this.colWidth.SortedAppend((short)XL_RECORD.COLINFO,12,inb.GetBytes(),0,(short)inb.colFirst,(short)inb.colLast,0,0);
					}
					else if( info.colFirst>=sx && info.colLast<=ex )
					{
						SetColWidth(sx,ex,width,info);
					}
				}

				short ixfe_wk;

				// Reached when no single record covered the whole range. A new COLINFO for [sx,ex]
				// is appended with grbit 2, rsv 4 and the XF number from GetXfno, even when
				// records inside the range were updated above.
				ixfe_wk=(short)GetXfno((int)DEFNO.COLWIDTH,sx,-1);
				info=new COLINFO();
				info.colFirst=(ushort)sx;
				info.colLast=(ushort)ex;
				info.coldx=0;
				info.ixfe=ixfe_wk;
				info.grbit=2;
				info.rsv=4;
				SetColWidth(sx,ex,width,info);
				return colWidth.SortedAppend((short)XL_RECORD.COLINFO,12,info.GetBytes(),0,(short)info.colFirst,(short)info.colLast,0,0);
			}
		}
		/// <summary>
		/// 一行だけの列幅を開始列番号指定で設定する
		/// </summary>
		/// <param name="sx"></param>
		/// <param name="ex"></param>
		/// <param name="width">バイト(byte)単位の列幅(MAX:255)</param>
		/// <returns>エラーは負で戻り値します。</returns>
		internal int SetDirectColWidth( int sx, int ex, int width )
		{
			return((int)XlsError.Succeed);
		}
		/// <summary>
		/// 列幅を得る
		/// </summary>
		/// <param name="col">列番号</param>
		/// <returns>単位ポイントの列幅(エラーは負で戻り値します)</returns>
		internal int GetColWidth( int col )
		{
			// Write mode, with no current sheet, returns the book default. Otherwise the fallback
			// is standWidth, or the book default when standWidth is 0.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			short id=-1,size=-1;
			byte[] read=null;
			//書き込み時は前データの参照
			if( !this.xlsBookData.isReadMode )
			{
				int standWidth;
				int col_wk;

				COLINFO info=new COLINFO();
				if( this.xlsBookData.currentSheetNo<0 )
				{
					return this.xlsBookData.defaultColWidth;
				}
				else
				{
					standWidth=(this.standWidth!=0?this.standWidth:this.xlsBookData.defaultColWidth);
				}
				col_wk=col;
				colWidth.Top();
				while( colWidth.SortedRead(ref id,ref size,ref read,0)==(int)XlsError.Succeed )
				{
					info.SetBytes(read);
					// The first record ending at or after col decides the result. If it starts
					// after col, col lies in a gap and the fallback is used. For example, records
					// [0,3] and [6,9] with col 5 give the standard width.
					if( info.colLast>=col_wk )
					{
						if( info.colFirst>col_wk )
						{	//	列情報なし
							break;
						}
						else if( info.colFirst<=col_wk && info.colLast>=col_wk )
						{
							// A record with bit 0 of grbit set reports 0. Otherwise its raw coldx
							// is returned.
							return(int)(((info.grbit&1)!=0)?0:((info.coldx)));
						}
					}
				}
				return (int)standWidth;
			}
			else
			{
				ushort standWidth=0;
				ushort defColWidth=0;
				// 列情報
				if( xlsBookData.colSheetNo!=xlsBookData.currentSheetNo || col<0 )
				{
					//	初期化
					xlsBookData.colOffset=0;
					xlsBookData.colSheetNo=(short)xlsBookData.currentSheetNo;
					if( col<0 ) return 0;
					if( this.xlsBookData.currentSheetNo>=0 )
					{
						this.standWidth=(short)GetStandWidth();
					}
					else
					{
						return 0;
					}
				}
				if( this.xlsBookData.currentSheetNo<0 ) return 0;
				int start=this.xlsBookData.GetStartPos(this.xlsBookData.currentSheetNo);
				// colOffset is a forward-only cursor that starts at the sheet's first record. It
				// advances past each record not returned, so columns are expected in ascending
				// order.
				if( this.xlsBookData.colOffset==0 ) this.xlsBookData.colOffset=start;
				XlsStorage file=xlsBookData.baseXlsStorage;
				file.Seek(this.xlsBookData.colOffset);
				while( file.ReadRecord(ref id,ref size)==(int)XlsError.Succeed )
				{
					if( id==(int)XL_RECORD.EOF )
					{
						break;
					}
					else if( id==(int)XL_RECORD.ROW )
					{	//	標準幅がある場合は、行データに達したら終端
						// Once a standard width is known, reaching the first ROW record ends the
						// search, which avoids scanning cell data.
						if( this.standWidth!=0 ) break;
					}
					if( id==(int)XL_RECORD.COLINFO )
					{
						// COLINFO body: first column at byte 0, last at 2, width at 4, flags at 8.
						// When bit 0 of the flags is set, the result is 0.
						int colFirst=XlsBitConverter.ToInt16((file.buffer),0);
						int colLast=XlsBitConverter.ToInt16((file.buffer),2);
						if( col>=colFirst && col<=colLast )
						{	//	合致
							standWidth=XlsBitConverter.ToUInt16((file.buffer),4);
							defColWidth=XlsBitConverter.ToUInt16((file.buffer),8);
							if( (defColWidth&1)==((int)(1)) ) 
								return(0);
							else
								return standWidth;
						}
					}
					//	標準幅が見つかった
					else if( id==(short)XL_RECORD.STANDARDWIDTH )
					{
						// A STANDARDWIDTH record is cached in this.standWidth, so later lookups
						// can stop at the row data.
						standWidth=(XlsBitConverter.ToUInt16((file.buffer),0));
						this.standWidth=(short)standWidth;
						return standWidth;
					}
					this.xlsBookData.colOffset+=size+XlsFileType.SIZE_HEADER_REC;
				}
				// The scan ran out without a match. The cursor is rewound, and the cached standard
				// width or book default is returned.
				this.xlsBookData.colOffset=0;
				if( this.standWidth!=0 )
				{
					return this.standWidth;	//	標準幅(毎回取ると遅くなる)
				}
				{
					return this.xlsBookData.defaultColWidth;
				}
			}
		}
		/// <summary>
		/// 該当する列幅を得る
		/// (列の大きさと等しい)
		/// </summary>
		/// <param name="colWidth"></param>
		/// <param name="col"></param>
		/// <returns>エラーは負で戻り値します。</returns>
		internal int GetColWidthEx(ref int[] colWidth,int col )
		{
			// Write mode only; read mode returns ReadOnly. Fills the caller's array, indexed by
			// column, from the sorted COLINFO records. Covered columns get 0 (grbit bit 0 set) or
			// coldx, and an uncovered current column gets the standard width. Filling stops when
			// colNo reaches col.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			int			colNo;
			COLINFO		colwork;
			short		id=-1,size=-1;
			byte[]		read=null;

			if( !this.xlsBookData.isReadMode )
			{
				int standWidth;

				if( xlsBookData.currentSheetNo<0 ) return((int)XlsError.NoSheet);
				standWidth=(this.standWidth!=0?this.standWidth:this.xlsBookData.defaultColWidth);
				colNo=0;
				colwork=new COLINFO();
				this.colWidth.Top();
				// The caller's array must be long enough for every column index written here. Its
				// reference is never replaced.
				while( this.colWidth.SortedRead(ref id,ref size,ref read,0)==(int)XlsError.Succeed )
				{
					if( colNo==col ) break;
					colwork.SetBytes(read);
					if( colwork.colFirst<=colNo && colwork.colLast>=colNo )
					{
						colNo=(int)colwork.colFirst;
						for(;colNo<=colwork.colLast;colNo++)
						{
							if( colNo==col ) break;
							if( (colwork.grbit&1)!=0 )
							{
								colWidth[colNo]=0;
							}
							else
							{
								colWidth[colNo]=colwork.coldx;
							}
						}
					}
					else
					{
						colWidth[colNo]=standWidth;
					}
					colNo++;
				}
				return((int)XlsError.Succeed);
			}
			else
			{
				//	データがないためエラー
				return((int)XlsError.ReadOnly);
			}
		}
		/// <summary>
		/// 行高さを設定する
		/// </summary>
		/// <param name="y"></param>
		/// <param name="height"></param>
		internal int SetRowHeight( int y, double height )
		{
			// Write mode only. RowReVal converts the height, which must then lie in 0..409. It is
			// stored as miyRw in twentieths of a point, so 15 becomes 300.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);
			if( this.xlsBookData.isReadMode )
			{
				return((int)XlsError.ReadOnly);
			}
			height=RowReVal(height);	//	ｘ２０ 単位で計算
			if( height<0 || height>(409) ) return((int)XlsError.Size);
			ROW append=new ROW((ushort)y,(ushort)0,(ushort)0,(short)(height*20),(ushort)0,(short)0,(short)C.exattr,(short)0);
			// A height of 0 sets grbit to 288, the value this code uses for hidden rows.
			if( height==0 ) append.grbit=(short)288;

			short id=-1,size=-1;
			byte[] read=null;
			ROW work=new ROW();
			this.rowHeight.Top();
			while( this.rowHeight.SortedRead(ref id,ref size,ref read,1)==(int)XlsError.Succeed )
			{
				work.SetBytes(read);
				if( work.rw>y )
				{
					break;
				}
				else if( work.rw==y )
				{	//	同じ行だった
					if( height==0 )
					{
						append.grbit|=(short)(work.grbit|(int)C.exattr_hide);
						append.miyRw=work.miyRw;
						append.ixfe=work.ixfe;
						break;
					}
					append.grbit|=(short)(work.grbit|(short)C.exattr_user);
					if( height!=0 && (append.grbit&((int)C.exattr_hide))!=0 )
						append.grbit &= (~(int)C.exattr_hide);
					append.ixfe=work.ixfe;
					break;
				}
			}
			// The record is appended keyed by its row number, with the merged grbit and ixfe.
			return this.rowHeight.SortedAppend((short)XL_RECORD.ROW,16,append.GetBytes(),(uint)(append.rw),0,0);
		}
		/// <summary>
		/// Returns a height in points. Write mode uses the stored ROW record for the row: a hidden
		/// row gives 0, and a missing row gives DEFAULTROWHEIGHT.miyRw. The value in twentieths is
		/// divided by 20, so 270 gives 13.5. With no current sheet, or a negative stored value, the
		/// result is 13.5.
		/// </summary>
		internal double GetRowHeight( int row )
		{
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((double)XlsError.SheetNotYet);

			int start=0;
			int	row_wk=0;
			short id=-1,size=-1;
			byte[] read=null;

			//書き込み時は前データの参照
			if( !this.xlsBookData.isReadMode )
			{
				int standHeight;
				row_wk=row;

				if( this.xlsBookData.currentSheetNo<0 ) return 13.5;
				standHeight=this.DEFAULTROWHEIGHT.miyRw;

				ROW		info=new ROW();
				this.rowHeight.Top((uint)row_wk);
				while( this.rowHeight.SortedRead(ref id,ref size,ref read,1)==(int)XlsError.Succeed )
				{
					info.SetBytes(read);
					if( info.rw>row_wk )
					{
						break;
					}
					else if( info.rw==row_wk )
					{
						standHeight=(int)(info.miyRw);
						if( (info.grbit&(int)C.exattr_hide)==0 )
						{
							break;	// ここで見つける時が多い
						}
						standHeight=0;
						break;
					}
				}
				if( standHeight<0 ) return 13.5;
				return (double)(((double)standHeight)/20.0);
			}

			int rowHeight=0;
			int rowHeight_wk=0;
			// Read mode resets the cursor on a sheet change. A negative row resets it and returns
			// 0, so callers can pass -1 to restart.
			if( xlsBookData.rowSheetNo!=xlsBookData.currentSheetNo || row<0 )
			{
				xlsBookData.posCount=-1;
				xlsBookData.rowCount=0;
				xlsBookData.rowOffset=0;
				xlsBookData.rowHeight=(double)(13.5);
				if( row<0 ) return (double)(0);
			}
			xlsBookData.rowSheetNo=(short)xlsBookData.currentSheetNo;
			if( this.xlsBookData.currentSheetNo<0 ) return (double)(0);
			XlsStorage file=xlsBookData.baseXlsStorage;
			// On a fresh cursor, the sheet default is read from bytes 2-3 of the DEFAULTROWHEIGHT
			// record and divided by 20.
			if( this.xlsBookData.rowOffset==0 )
			{
				start=this.xlsBookData.GetStartPos(this.xlsBookData.currentSheetNo);
				file.Seek(start);
				while( (file.ReadRecord(ref id,ref size))==(int)XlsError.Succeed )
				{	// 標準行高
					if( id==(int)XL_RECORD.DEFAULTROWHEIGHT )
					{
						this.xlsBookData.rowHeight=(int)XlsBitConverter.ToUInt16((file.buffer),2);
						this.xlsBookData.rowHeight=(double)(this.xlsBookData.rowHeight/20.0);
						break;
					}
				}
			}
			start=this.xlsBookData.GetStartPos(this.xlsBookData.currentSheetNo);
			file.Seek(start);
			while( (file.ReadRecord(ref id,ref size))==(int)XlsError.Succeed )
			{
				if( id==(int)XL_RECORD.INDEX )
				{
					// INDEX body: first row at bytes 4-5 and last row at 6-7. If both are 0, the
					// sheet has no rows and the default is returned. Otherwise the local rowHeight
					// holds 16, the byte offset where the block position array begins.
					int row_first=(file.buffer[4])|(((file.buffer[5])<<8));
					int row_last=(file.buffer[6])|(((file.buffer[7])<<8));
					if( row_first==0 && row_last==0 ) return this.xlsBookData.rowHeight;
					rowHeight=(ushort)16;
					break;
				}
			}
			if( this.xlsBookData.rowOffset==0 )
			{
				// Builds rowPos from little-endian 32-bit positions after byte 16, ending with a
				// -1 sentinel. For example, an INDEX size of 24 gives two positions and a length
				// of 3.
				this.xlsBookData.rowPos=new int[Math.Max(0,(size-rowHeight)/4)+1];
				int j=0;
				for(int i=rowHeight;i+3<size;i+=4,j++)
				{	//	offset_rowposが良しなに変換する
					this.xlsBookData.rowPos[j]=(int)((file.buffer[i])|(((file.buffer[i+1])<<8))|
							(((file.buffer[i+2])<<16))|((int)((int)file.buffer[i+3])<<24));
				}
				this.xlsBookData.rowPos[j]=-1;
			}
			int dbcell;
			int first;
			bool isFirst=false;

			while( true )
			{
				// Each pass with rowOffset 0 moves to the next block position in rowPos. isFirst
				// records whether this call began at block 0.
				if( this.xlsBookData.rowOffset==0 )
				{
					this.xlsBookData.posCount++;
					if( this.xlsBookData.posCount==0 ) isFirst=true;
					this.xlsBookData.rowCount=0;
				}
				start=this.xlsBookData.rowPos[this.xlsBookData.posCount];	//	一応ここまで
				// Hitting the -1 sentinel means all blocks were checked, so the sheet default is
				// returned.
				if( start<0 )
				{	//	無ければ、終了
					this.xlsBookData.posCount=-1;
					return (double)((this.xlsBookData.rowHeight));
				}
				file.Seek(start);
				file.ReadRecord(ref id,ref size);
				// The record at the block position gives a 32-bit back offset at bytes 0-3 and a
				// 16-bit offset at bytes 4-5. Positions that come out negative, or inconsistent,
				// end the search with the default.
				dbcell=((file.buffer[0]))|(((file.buffer[1])<<8))|
							(((file.buffer[2])<<16))|((( ((int)(file.buffer[3])))<<24));
				first=((file.buffer[4]))|(((file.buffer[5])<<8));
				this.xlsBookData.rowMax=(size<6)?0:(size-4)/2;
				if( dbcell!=0 && (start-dbcell<0 || start-dbcell+first<0 || start-dbcell>start) )
				{
					this.xlsBookData.posCount=-1;
					this.xlsBookData.rowOffset=0;
					return (double)((this.xlsBookData.rowHeight));
				}
				if( dbcell!=0 )
				{	// 探している行の場所があったので…
					file.Seek(start-dbcell+first);
					file.ReadRecord(ref id,ref size);
					uint rw_first=XlsBitConverter.ToUInt16((file.buffer),0);
					// If the row read at the first cell of this block is below the requested row,
					// the next block is tried.
					if( rw_first<row )
					{
						this.xlsBookData.rowOffset=0;
						continue;
					}
					file.Seek(start-dbcell);
					file.ReadRecord(ref id,ref size);
					uint rw_last=XlsBitConverter.ToUInt16((file.buffer),0);

					// Otherwise posCount is reset so the next pass starts again from the first
					// block. rowOffset becomes the block's first ROW record and the scan leaves
					// the loop.
					if( rw_last>row && this.xlsBookData.posCount>0 && !isFirst )
					{	//	二度あって、ここがまだ続くなら、指定した行がない（Spire対策）
						this.xlsBookData.posCount=-1;
						this.xlsBookData.rowOffset=0;
					}
					else
					{
						this.xlsBookData.rowOffset=start-dbcell;
						break;
					}
				}
			}
			file.Seek(this.xlsBookData.rowOffset);
			// Scans consecutive ROW records from the cursor. A match moves rowOffset past it, so a
			// later, higher row resumes from there. Height is at bytes 6-7 in twentieths. When the
			// flags word at byte 12 has bit 5 set (value 32), the result is 0.
			while( (file.ReadRecord(ref id,ref size))==(int)XlsError.Succeed )
			{
				if( id!=(int)XL_RECORD.ROW ) break;
				if( id==(int)XL_RECORD.ROW )
				{
					int rows=XlsBitConverter.ToUInt16((file.buffer),0);
					if( row==rows )
					{
						this.xlsBookData.rowOffset+=size+XlsFileType.SIZE_HEADER_REC;
						this.xlsBookData.rowCount++;
						rowHeight_wk=XlsBitConverter.ToUInt16((file.buffer),6);
						double ret=(double)(((double)rowHeight_wk)/20.0);

						int grbit=XlsBitConverter.ToUInt16((file.buffer),(12));
						if( (grbit&32)==32 )
						{
							return (double)(0);
						}
						else
						{
							return ret;
						}
					}
				}
			}
			// The row was not in the block. The whole cursor, including rowPos, is cleared and
			// 13.5 is returned.
			this.xlsBookData.rowSheetNo=(short)(-1);
			this.xlsBookData.posCount=-1;
			this.xlsBookData.rowCount=0;
			this.xlsBookData.rowOffset=0;
			this.xlsBookData.rowHeight=(double)(13.5);
			this.xlsBookData.rowPos=null;
			return (double)(13.5);
		}
		/// <summary>
		/// 該当する行高を得る
		/// (行の大きさと等しい)
		/// </summary>
		/// <param name="rowHeight"></param>
		/// <param name="row"></param>
		/// <returns>エラーは負で戻り値します。</returns>
		internal int GetRowHeightEx( ref int[] rowHeight, int row )
		{
			// Write mode only. Fills the caller's array, indexed by row, in hundredths of a point:
			// a stored miyRw of 300 becomes 1500, and a hidden row becomes 0.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			int		row_wk;
			short		id=-1,size=-1;
			byte[]		read=null;
			if( !this.xlsBookData.isReadMode )
			{
				int standHeight;
				if( xlsBookData.currentSheetNo<0 ) return((int)XlsError.NoSheet);
				standHeight=this.DEFAULTROWHEIGHT.miyRw;
				
				row_wk=0;
				int rowIndex=0;
				ROW inrow=new ROW();
				this.rowHeight.Top((uint)row_wk);
				while( this.rowHeight.SortedRead(ref id,ref size,ref read,1)==(int)XlsError.Succeed )
				{
					// The check comes before the next record is read, so a record whose row number
					// exceeds row can still be written. The array must cover the largest row
					// number read. Rows after the last stored record are left untouched.
					if( rowIndex==row ) break;
					inrow.SetBytes(read);
					if( (inrow.grbit&(int)C.exattr_hide)!=0 )
					{
						rowHeight[inrow.rw]=0;
					}
					else
					{
						rowHeight[inrow.rw]=(int)(((inrow.miyRw)/20.0)*100);
					}
					// Rows skipped between stored records are filled with the default height. For
					// example, stored rows 0 and 3 fill indexes 1 and 2 with the default, and
					// rowIndex then moves to 4.
					if( inrow.rw!=rowIndex )
					{
						while( rowIndex!=inrow.rw )
						{
							rowHeight[rowIndex++]=(int)((standHeight/20.0)*100);
							if( rowIndex==inrow.rw ) break;
						}
					}
					rowIndex++;
				}
				return (int)XlsError.Succeed;
			}
			else
			{
				//	データがないためエラー
				return((int)XlsError.ReadOnly);
			}
		}
		/// <summary>
		/// データの最大領域を返す
		/// </summary>
		/// <param name="x"></param>
		/// <param name="y"></param>
		/// <returns>エラーは負で戻り値します。</returns>
		internal int GetMaxData( ref int x, ref int y )
		{
			// StartSheet positions the storage at the current sheet. The scan stops at EOF and
			// returns EOF when no DIMENSION record exists, leaving x and y unchanged.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			short id=-1,size=-1;
			xlsBookData.StartSheet(xlsBookData.currentSheetNo);
			XlsStorage file=xlsBookData.baseXlsStorage;
			while( file.ReadRecord(ref id,ref size)==(int)XlsError.Succeed )
			{
				if( id==(int)XL_RECORD.EOF ) break;
				if( id==(int)XL_RECORD.DIMENSION )
				{
					// In the BIFF8 DIMENSIONS layout, the 32-bit value at byte 4 and the 16-bit
					// value at byte 10 are the end row and end column. Each is one past the last
					// one used.
					y=XlsBitConverter.ToInt32((file.buffer),4);
					x=XlsBitConverter.ToUInt16((file.buffer),10);
					return (int)(XlsError.Succeed);
				}
			}
			return (int)XlsError.EOF;
		}
		internal int SetRefSheet( string sheetName )
		{
			// sheetName must not be null. It holds names separated by '/', and at most maxSheet
			// segments are checked. Each must be 1 to SHEETNAME_MAX characters long, so "A//B"
			// fails on its empty second segment and "" fails because no segment was counted.
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			int size;
			int i,j;
			int max_cnt=xlsBookData.maxSheet;

			for( i=0,j=0;i<max_cnt && j<sheetName.Length;i++ )
			{	// シート数は見えていなければ異常なので無くても良い
				size=0;
				for( ;j<sheetName.Length;j++ )
				{
					if( sheetName[j]=='/' )
					{
						j++;
						break;
					}
					size++;
				}
				if( size==0 || size>XlsFileType.SHEETNAME_MAX ) return((int)XlsError.Size);
			}
			if( i==0 )
			{
				return((int)XlsError.Size);
			}
			// When no XTI data exists yet, a 4-byte SUPBOOK record is appended to nameEx. It holds
			// the low two bytes of maxSheet and of the combined FOLEN and INDIRECT flags, each in
			// the platform's byte order from BitConverter.
			if( xlsBookData.nameXTI.dataCount==0 )
			{	/* シート数を保持するNameExを作成 */
				byte[] buffer=new byte[4];
				System.Array.Copy(System.BitConverter.GetBytes(xlsBookData.maxSheet),
					0,buffer,0,2);
				System.Array.Copy(System.BitConverter.GetBytes(((int)XLSOLDFUNC.FOLEN|(int)XLSOLDFUNC.INDIRECT)),
					0,buffer,2,2);
				xlsBookData.nameEx.Append((short)XL_RECORD.SUPBOOK,(short)buffer.Length,buffer);
			}
			// The unsplit string is stored as given. The validation above does not change it.
			this.refSheets=sheetName;
			return((int)XlsError.Succeed);
		}
		/// <summary>
		/// グリッドモードの設定
		/// </summary>
		/// <param name="gridMode"></param>
		internal int SetGridMode( int gridMode )
		{
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			// The value is truncated to short and stored without a range check.
			this.isDispGrid=(short)gridMode;

			return((int)XlsError.Succeed);
		}
		// 拡大率の設定
		internal int SetZoom( int zoom )
		{
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			// Zoom must be 10..400. It becomes the fraction nscl/dscl, equal to zoom/100, using
			// the first entry in rate that divides zoom. For example, 150 gives 3/2, 75 gives 3/4
			// and 37 gives 37/100.
			if( zoom<10 || zoom>400 ) return((int)XlsError.Size);
			ushort max=100,work;
			int[] rate=new int[]{100,50,25,20,10,5,4,2,1,0};
			work=(ushort)zoom;
			// Because rate contains 1, every zoom inside the range finds a divisor before the 0
			// entry.
			for( int n=rate.Length,i=0;i<n;i++ )
			{
				if( (work/rate[i])*rate[i]==work)
				{
					SCL.nscl=(ushort)(work/rate[i]);
					SCL.dscl=(ushort)(max/rate[i]);
					return (int)XlsError.Succeed;
				}
			}
			return (int)XlsError.Size;
		}
		// 余白設定
		internal int SetMargin( short left, short right, short top, short bottom )
		{
			if( xlsBookData==null || xlsBookData.baseXlsStorage==null ) return((int)XlsError.SheetNotYet);

			// Negative margins take defaults of 20, 20, 25 and 25. Any value above 1000 is
			// rejected. Each value is divided by 25.4 to turn millimetres into inches, so 20 is
			// stored as about 0.787.
			if( left<0 )
			{
				left=20;
			}
			if( right<0 )
			{
				right=20;
			}
			if( top<0 )
			{
				top=25;
			}
			if( bottom<0 )
			{
				bottom=25;
			}
			if( left>1000 || right>1000 || top>1000 || bottom>1000 ) 
			{
				return((int)XlsError.Size);
			}
			if( left>=0 )
			{
				this.MARGIN.Left.num=left/25.4;
			}
			if( right>=0 )
			{
				this.MARGIN.Right.num=right/25.4;
			}
			if( top>=0 )
			{
				this.MARGIN.Top.num=top/25.4;
			}
			if( bottom>=0 )
			{
				this.MARGIN.Bottom.num=bottom/25.4;
			}
			return((int)XlsError.Succeed);
		}
#endregion

	}
}
