/*
 * Converts a variable-length record to fields and back: a row, a first column, one XF index per
 * cell, and a last column. SetBytes derives the number of XF entries from the bytes that remain,
 * setting the last two aside for colLast. GetBytes sizes its buffer as 6 plus two per entry.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// MULBLANK レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class MULBLANK : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 6;

		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>MULBLANKレコードを表すクラス</para>
		/// <para>
		/// 番地0-1（ワード）セルの行番地。0 から GetMaxOffsetFromAddress(excel97)=0xFFFF までです。<br/>
		/// </para>
		/// <para>
		/// 番地2-3（ワード）空白セル範囲の始点の列番地（左端）。<br/>
		/// GetMaxOffsetFromAddress(excel97)=0xFF までです。<br/>
		/// </para>
		/// <para>
		/// 番地4-n（ワードの配列）セル用のセル書式レコードの XF レコードのインデックスの配列。<br/>
		/// サイズは、(ecLast – ecFirst +1)×2 <br/>
		/// </para>
		/// <para>
		/// 番地n-1（ワード）空白セル範囲の終点の列番地（右端）。<br/>
		/// GetMaxOffsetFromAddress(excel97)=0xFF までです。
		/// </para>
		/// </summary>
		internal ushort rw;
		internal ushort colFirst;
		/// <summary>
		/// Null until SetBytes runs. GetBytes needs it set, because its length is read before the
		/// try block.
		/// </summary>
		internal short[] rgixfe;
		internal ushort colLast;

		public MULBLANK()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// MULBLANK構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">MULBLANK構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public MULBLANK(byte[] bytes)
		{
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// MULBLANK構造体を表す
		/// </summary>
		/// <param name="bytes">MULBLANK構造体に対応付けるバイト配列</param>
		/// <param name="index">MULBLANK構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public MULBLANK(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:MULBLANKレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// For three entries the buffer is 6 + 3 × 2 = 12 bytes: rw at 0, colFirst at 2,
			// entries at 4, 6 and 8, and colLast at 10. A null rgixfe throws here instead of
			// returning null.
			using(MemoryStream stream = new MemoryStream(new byte[6 + rgixfe.Length * 2],0,6 + rgixfe.Length * 2,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(rw),0,2);
					stream.Write(BitConverter.GetBytes(colFirst),0,2);
					foreach(short val in rgixfe){stream.Write(BitConverter.GetBytes(val),0,2);}
					stream.Write(BitConverter.GetBytes(colLast),0,2);
					return stream.GetBuffer();
				}
				catch{return null;}
			}
		}
		//-------------------------------------------------------
		// br:bytesから要素をセットしたかどうか
		//-------------------------------------------------------
		internal override bool SetBytes(byte[] bytes)
		{
			return SetBytes(bytes,0);
		}
		//-------------------------------------------------------
		// br:bytesから要素をセットしたかどうか
		//-------------------------------------------------------
		internal override bool SetBytes(byte[] bytes, int index)
		{
			this.index = index;
			try
			{
				rw = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				colFirst = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				// The count assumes bytes ends where the record ends. A 12-byte array read from 0
				// gives (12 - 4 - 2) / 2 = 3 entries, capped at 256. Extra trailing bytes would be
				// taken as more entries.
				rgixfe = new short[Math.Min(256,(bytes.Length - index - 2) / 2)];
				for(int i = 0;i < rgixfe.Length;i++)
				{	// セル用のセル書式レコードの XF
					rgixfe[i] = XlsBitConverter.ToInt16(bytes,index);	index += 2;	
				}
				// After the loop the cursor sits on the two bytes the count set aside, so colLast
				// comes from the record's end. With a 13-byte array, entries fill 4-9, colLast is
				// read at 10-11 and byte 12 is ignored.
				colLast = XlsBitConverter.ToUInt16(bytes,index);		// n-1～n（ワード）
			}
			catch{return false;}
			return true;
		}
	}
}
