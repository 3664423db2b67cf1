/*
 * Converts a 4-byte record holding a view zoom as a numerator and a denominator to fields and
 * back, and copies both onto another instance. SetBytes reads nscl then dscl from a start offset,
 * and GetBytes writes them in the same order. No division happens here, so a zero denominator is
 * stored and written as is.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// SCL レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class SCL : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 4;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>SCLレコードを表すクラス</para>
		/// <para>
		/// 番地0-1（ワード）<br/>
		/// ビュー拡大率の分子(分数)を表します<br/>
		/// </para>
		/// <para>
		/// 番地2-3（ワード）<br/>
		/// ビュー拡大率の分母(分数)を表します<br/>
		/// </para>
		/// </summary>
		internal ushort nscl;
		/// <summary>
		/// Both words start at 0 for a new instance, so GetBytes on one yields four zero bytes.
		/// </summary>
		internal ushort dscl;

		public SCL()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// SCL構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">SCL構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public SCL(byte[] bytes)
		{
			// A failed read is not reported; any field read before the failure keeps its new
			// value.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// SCL構造体を表す
		/// </summary>
		/// <param name="bytes">SCL構造体に対応付けるバイト配列</param>
		/// <param name="index">SCL構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public SCL(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:SCLレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The fixed 4-byte buffer holds the two words exactly, and GetBuffer returns it whole.
			using(MemoryStream stream = new MemoryStream(new byte[4],0,4,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(nscl),0,2);
					stream.Write(BitConverter.GetBytes(dscl),0,2);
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
			// The field keeps the start offset while the parameter advances, so nscl is read at
			// index and dscl at index + 2.
			this.index = index;
			try
			{
				nscl = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				dscl = XlsBitConverter.ToUInt16(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref SCL destination)
		{
			// Copies both parts of the fraction; destination's index is untouched.
			destination.nscl = nscl;
			destination.dscl = dscl;
		}
	}
}
