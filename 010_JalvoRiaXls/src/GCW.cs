/*
 * Converts a 34-byte record of a 2-byte count and a 32-byte bit array to fields and back, and
 * copies both onto another instance. SetBytes reads cb, then copies up to 32 bytes into the
 * existing grbitGCW array rather than allocating a new one. GetBytes writes cb and the whole array
 * into a fixed 34-byte buffer.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// GCW レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class GCW : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 34;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// GCWレコードを表すクラス
		/// </summary>
		internal short cb;
		/// <summary>
		/// Allocated once at 32 bytes; SetBytes fills it in place, so its length does not follow
		/// the input.
		/// </summary>
		internal byte[] grbitGCW = new byte[32];

		public GCW()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// GCW構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">GCW構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public GCW(byte[] bytes)
		{
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// GCW構造体を表す
		/// </summary>
		/// <param name="bytes">GCW構造体に対応付けるバイト配列</param>
		/// <param name="index">GCW構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public GCW(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:GCWレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The stream cannot grow, so a grbitGCW longer than 32 bytes makes Write throw and
			// GetBytes return null.
			using(MemoryStream stream = new MemoryStream(new byte[34],0,34,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes( cb),0,2);
					stream.Write(grbitGCW,0,grbitGCW.Length);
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
				cb = XlsBitConverter.ToInt16(bytes,index);			index += 2;
				// When fewer than 32 bytes remain, only those are copied and the rest of grbitGCW
				// keeps its earlier contents. For example, 20 bytes after cb replace entries 0 to
				// 19 and leave 20 to 31 as they were.
				Array.Copy(bytes,index,grbitGCW,0,Math.Min(32,bytes.Length - index));
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref GCW destination)
		{
			destination.cb = cb;
			// A null destination array is allocated at this instance's length. An existing one
			// must be at least that long, or Array.Copy throws.
			if(destination.grbitGCW == null)
				destination.grbitGCW = new byte[grbitGCW.Length];
			Array.Copy(grbitGCW,destination.grbitGCW,grbitGCW.Length);
		}
	}
}
