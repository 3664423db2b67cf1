/*
 * Converts an 18-byte window record to fields and back, and copies it onto another instance.
 * SetBytes reads seven values at fixed offsets after the start: a flag word, top row, left column,
 * a 4-byte header colour, two zoom words and a 4-byte reserved value. GetBytes writes the same
 * seven values in the same order. The fields after grbit are declared below the methods but keep
 * that layout order.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// WINDOW2 レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class WINDOW2 : XlsBase
	{
		//-----------------------------------------------------------
		// 定数
		//-----------------------------------------------------------
		internal const byte RECORD_SIZE = 18;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		// ワード
		internal short grbit = 180;

		/// <summary>
		/// A new instance has grbit 180 and every other field 0.
		/// </summary>
		public WINDOW2()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// WINDOW2構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">WINDOW2構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public WINDOW2(byte[] bytes)
		{
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// WINDOW2構造体を表す
		/// </summary>
		/// <param name="bytes">WINDOW2構造体に対応付けるバイト配列</param>
		/// <param name="index">WINDOW2構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public WINDOW2(byte[] bytes, int index)
		{
			SetBytes(bytes, index);
		}
		//-------------------------------------------------------
		// br:WINDOW2レコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// Widths 2+2+2+4+2+2+4 sum to 18, filling the fixed buffer, so GetBuffer returns
			// exactly the record.
			using(MemoryStream stream = new MemoryStream(new byte[18],0,18,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(grbit),0,2);
					stream.Write(BitConverter.GetBytes(rwTop),0,2);
					stream.Write(BitConverter.GetBytes(colLeft),0,2);
					// icvHdr is an int, so it takes 4 bytes at offsets 6-9, while the words around
					// it take 2.
					stream.Write(BitConverter.GetBytes(icvHdr),0,4);
					stream.Write(BitConverter.GetBytes(wScaleSLV),0,2);
					stream.Write(BitConverter.GetBytes(wScaleNormal),0,2);
					stream.Write(BitConverter.GetBytes(rsv),0,4);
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
			// The start offset is kept in the field while the parameter walks forward; for index
			// 0, rsv is read at 14.
			this.index = index;
			try
			{
				grbit = XlsBitConverter.ToInt16(bytes,index);	index += 2;	// 番地0-1（ワード）ビットフィールド
				rwTop = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	// 番地2-3（ワード）
				colLeft = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	// 番地4-5（ワード）
				icvHdr = XlsBitConverter.ToInt32(bytes,index);	index += 4;	// 番地6-9（ロングワード）
				wScaleSLV = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	// 番地10-11（ワード）
				wScaleNormal = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	// 番地12-13（ワード）
				// rsv is read and later written back unchanged, so a round trip keeps all 18
				// bytes.
				rsv = XlsBitConverter.ToInt32(bytes,index);	// 番地14-17（ロングワード）
			}
			catch{return false;}
			return true;
		}
		/// <summary>
		/// These fields belong to the same layout as grbit, and CopyTo copies every one of them.
		/// </summary>
		internal int icvHdr;		// 行と列の見出しの色
		internal ushort rwTop;		// 上部の行の行への番号
		internal ushort colLeft;	// 左の列の列への番号
		internal ushort wScaleSLV;	// ページ レイアウト ビューの倍率
		internal ushort wScaleNormal;	// 標準表示の倍率
		internal int rsv;
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref WINDOW2 destination)
		{
			// Copies all seven values; destination's index is not changed.
			destination.grbit = this.grbit;
			destination.rwTop = this.rwTop;
			destination.colLeft = this.colLeft;
			destination.icvHdr = this.icvHdr;
			destination.wScaleSLV = this.wScaleSLV;
			destination.wScaleNormal = this.wScaleNormal;
			destination.rsv = this.rsv;
		}
	}
}
