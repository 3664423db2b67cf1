/*
 * Converts a shared-formula record to fields and back: a row range, a column range, a reserved
 * word, a length, and that many formula bytes. SetBytes reads the 10-byte fixed part, then
 * allocates rgce from cce and copies as many formula bytes as remain. GetBytes writes the fixed
 * part and the whole rgce into a buffer of 10 plus its length.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// SHRFMLA レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class SHRFMLA :XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		#region 
		/// <summary>
		/// SHRFMLAクラス
		/// <para>
		/// SHRFMLA レコードの定義<br/>
		/// 番地0-1（ワード）（0～GetMaxOffsetFromAddress(excel97)）Formula が重なる行の範囲で最初の行番地<br/>
		/// </para>
		/// <para>
		/// 番地2-3（ワード）formula が重なる行の範囲で最後の行番地（0～GetMaxOffsetFromAddress(excel97)）<br/>
		/// </para>
		/// <para>
		/// 番地4（バイト）Formula が重なる列の範囲で最初の列番地（0～GetMaxOffsetFromAddress(excel97)
		/// </para>
		/// <para>
		/// 番地5（バイト）Formula が重なる列の範囲で最後の列番地（0～GetMaxOffsetFromAddress(excel97)
		/// </para>
		/// <para>
		/// 番地6-7（ワード）無視
		/// </para>
		/// <para>
		/// 番地8-9（ワード）formula の長さ
		/// </para>
		/// <para>
		/// 番地10-n（長さ可変）共通の Formula
		/// </para>
		/// </summary>
		#endregion
		internal const byte RECORD_SIZE = 10;

		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		internal ushort rwFirst;
		internal ushort rwLast;
		internal byte colFirst;
		internal byte colLast;
		internal short rsv;
		internal short cce;
		/// <summary>
		/// Null until SetBytes runs. GetBytes reads its length outside the try block, so it must be
		/// set first.
		/// </summary>
		internal byte[] rgce;

		public SHRFMLA()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// bytes()の【0番地から】SHRFMLA構造体を表す
		/// </summary>
		/// <param name="bytes">SHRFMLA構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public SHRFMLA(byte[] bytes)
		{
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// SHRFMLA構造体を表す
		/// </summary>
		/// <param name="bytes">SHRFMLA構造体に対応付けるバイト配列</param>
		/// <param name="index">SHRFMLA構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public SHRFMLA(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:SHRFMLAレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// For cce = 5 the buffer is 15 bytes: rows at 0-3, columns at 4 and 5, rsv at 6-7, cce
			// at 8-9 and the formula at 10-14.
			using(MemoryStream stream = new MemoryStream(new byte[10 + rgce.Length],0 ,10 + rgce.Length,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(rwFirst),0,2);
					stream.Write(BitConverter.GetBytes(rwLast),0,2);
					stream.WriteByte(colFirst);
					stream.WriteByte(colLast);
					stream.Write(BitConverter.GetBytes(rsv),0,2);
					// cce is written from the field, not from rgce.Length, so a caller that
					// changes rgce must update cce to match.
					stream.Write(BitConverter.GetBytes(cce),0,2);
					stream.Write(rgce,0,rgce.Length);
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
			// Stores the start offset; the parameter then moves past each field.
			this.index = index;
			try
			{
				rwFirst = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	// 番地0-1（ワード）（0～GetMaxOffsetFromAddress(excel97)）Formula が重なる行の範囲で最初の行番地
				rwLast = XlsBitConverter.ToUInt16(bytes,index);		index += 2;	// 番地2-3（ワード）formula が重なる行の範囲で最後の行番地（0～GetMaxOffsetFromAddress(excel97)）
				colFirst = bytes[index++];
				colLast = bytes[index++];
				rsv = XlsBitConverter.ToInt16(bytes,index);		index += 2;
				cce = XlsBitConverter.ToInt16(bytes,index);		index += 2;
				// A negative cce makes the allocation throw, which returns false and leaves rgce
				// as it was.
				rgce = new byte[(int)cce];
				// Only the bytes present are copied. With cce = 5 and 3 bytes left, rgce[0..2] are
				// filled and rgce[3..4] stay zero, and the method still returns true.
				Array.Copy(bytes,index,rgce,0,Math.Min((int)cce,bytes.Length - index));
			}
			catch{return false;}
			return true;
		}
	}
}
