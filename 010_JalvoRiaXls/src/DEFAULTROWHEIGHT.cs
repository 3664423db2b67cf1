/*
 * Converts a 4-byte record of a flag word and a default row height to fields and back, and can
 * copy both values onto another instance. SetBytes reads grbit then miyRw from a start offset, and
 * GetBytes writes them in that order.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	/// <summary>
	/// DEFAULTROWHEIGHT レコードを表すクラスです。
	/// </summary>
	internal class DEFAULTROWHEIGHT : XlsBase
	{
		internal const byte RECORD_SIZE = 4;
		/// <summary>
		/// <para>DEFAULTROWHEIGHT レコードを表すクラス</para>
		/// <para>
		/// 番地0-1（ワード）ビット フィールド<br/>
		/// </para>
		/// <para>
		/// 番地2-3（ワード）既定の行の高さ（1/20 ポイント単位）
		/// </para>
		/// </summary>
		internal ushort grbit;
		/// <summary>
		/// Defaults to 270 in the 1/20-point unit stated above, which is 13.5 points. The value
		/// stays until SetBytes reads one or a caller assigns one.
		/// </summary>
		internal ushort miyRw = 270;

		public DEFAULTROWHEIGHT()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// DEFAULTROWHEIGHT構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">DEFAULTROWHEIGHT構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public DEFAULTROWHEIGHT(byte[] bytes)
		{
			// The bool from SetBytes is ignored, so on a short array miyRw may keep 270 with no
			// sign of the failure.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// DEFAULTROWHEIGHT構造体を表す
		/// </summary>
		/// <param name="bytes">DEFAULTROWHEIGHT構造体に対応付けるバイト配列</param>
		/// <param name="index">DEFAULTROWHEIGHT構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public DEFAULTROWHEIGHT(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:DEFAULTROWHEIGHTレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The fixed 4-byte buffer holds exactly the two words, and GetBuffer returns that
			// array.
			using(MemoryStream stream = new MemoryStream(new byte[4],0,4,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(grbit),0,2);
					stream.Write(BitConverter.GetBytes(miyRw),0,2);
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
			// The field keeps the start offset while the parameter moves as a cursor, so grbit is
			// read at index and miyRw at index + 2.
			this.index = index;
			try
			{
				grbit = XlsBitConverter.ToUInt16(bytes,index);		index += 2;
				miyRw = XlsBitConverter.ToUInt16(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref DEFAULTROWHEIGHT destination)
		{
			// Writes into an existing destination object, which must not be null;
			// destination.index is not touched.
			destination.grbit = grbit;
			destination.miyRw = miyRw;
		}
	}
}
