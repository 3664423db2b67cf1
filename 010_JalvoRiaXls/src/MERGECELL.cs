/*
 * Maps an 8-byte record of four words to fields and back, and copies them onto another instance.
 * The words are the first and last row and the first and last column of a merged range. SetBytes
 * passes the array and start offset to the base class, then reads sy, ey, sx and ex in that order.
 * Update writes the current fields back into the data array at index in the same order, whereas
 * GetBytes builds a separate 8-byte array.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// MERGECELL レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class MERGECELL :XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 8;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>MERGECELLレコードを表すクラス</para>
		/// <para>
		/// 番地0-1（ワード）マージされたセルが始まる行<br/>
		/// 番地2-3（ワード）マージされたセルが終わる行<br/>
		/// 番地4-5（ワード）マージされたセルが始まる列<br/>
		/// 番地6-7（ワード）マージされたセルが終わる列
		/// </para>
		/// </summary>
		internal ushort sy;
		internal ushort ey;
		internal ushort sx;
		internal ushort ex;

		public MERGECELL()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// MERGECELL構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">MERGECELL構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public MERGECELL(byte[] bytes)
		{
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// MERGECELL構造体を表す
		/// </summary>
		/// <param name="bytes">MERGECELL構造体に対応付けるバイト配列</param>
		/// <param name="index">MERGECELL構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public MERGECELL(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:MERGECELLレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			using(MemoryStream stream = new MemoryStream(new byte[8],0,8,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(sy),0,2);
					stream.Write(BitConverter.GetBytes(ey),0,2);
					stream.Write(BitConverter.GetBytes(sx),0,2);
					stream.Write(BitConverter.GetBytes(ex),0,2);
					return stream.GetBuffer();
				}
				catch{return null;}
			}
		}
		internal void Update()
		{
			// Without a data array there is nothing to patch, so the call does nothing.
			if(data == null) return;
			// Writing starts at index, so for index 40, sy goes to 40-41, ey to 42-43, sx to 44-45
			// and ex to 46-47. The array must hold index + 8 bytes, or Array.Copy throws, since
			// nothing here catches it.
			int buffPos = index;
			Array.Copy(BitConverter.GetBytes(sy),0,data,buffPos,2);		buffPos += 2;
			Array.Copy(BitConverter.GetBytes(ey),0,data,buffPos,2);		buffPos += 2;
			Array.Copy(BitConverter.GetBytes(sx),0,data,buffPos,2);		buffPos += 2;
			Array.Copy(BitConverter.GetBytes(ex),0,data,buffPos,2);	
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
			// The base call comes before the reads and its result is not checked; the reads below
			// alone decide the return value.
			base.SetBytes(bytes,index);
			try
			{
				sy = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				ey = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				sx = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				ex = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref MERGECELL destination)
		{
			// Copies the four bounds only. The destination's data and index are not changed, so
			// its Update still targets its own buffer.
			destination.sy = sy;
			destination.ey = ey;
			destination.sx = sx;
			destination.ex = ex;
		}
	}
}
