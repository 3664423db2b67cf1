/*
 * Converts a 4-byte style record to fields and back: an XF index word followed by two single
 * bytes. SetBytes reads ixfe, istyBuiltIn and iLevel from a start offset, and GetBytes writes them
 * in that order into a fixed 4-byte buffer. A third constructor sets the three values directly
 * without any byte array.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// STYLE レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class STYLE :XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 4;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>
		/// STYLEレコードクラス<br/>
		/// 番地0-1（ワード）<br/>
		/// </para>
		/// <para>
		/// 番地2 組み込みセル スタイルの番号<br/>
		/// 番地3（バイト）<br/>
		/// </para>
		/// </summary>
		internal ushort ixfe;
		internal byte istyBuiltIn;
		internal byte iLevel;

		public STYLE()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// STYLE構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">STYLE構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public STYLE(byte[] bytes)
		{
			// The result of SetBytes is ignored, so a short array leaves later fields at zero with
			// no signal.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// STYLE構造体を表す
		/// </summary>
		/// <param name="bytes">STYLE構造体に対応付けるバイト配列</param>
		/// <param name="index">STYLE構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public STYLE(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		/// <summary>
		/// Builds a record from values only; index is not set here.
		/// </summary>
		public STYLE(ushort ixfe,byte istyBuiltIn,byte iLevel)
		{
			this.ixfe = ixfe;
			this.istyBuiltIn = istyBuiltIn;
			this.iLevel = iLevel;
		}
		//-------------------------------------------------------
		// br:STYLEレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// Two bytes for ixfe and one each for istyBuiltIn and iLevel fill the 4-byte buffer
			// exactly.
			using(MemoryStream stream = new MemoryStream(new byte[4],0,4,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(ixfe),0,2);
					stream.WriteByte(istyBuiltIn);
					stream.WriteByte(iLevel);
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
			// The field keeps the start offset; for index 6, the values are read at 6-7, 8 and 9.
			this.index = index;
			try
			{
				ixfe = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	
				istyBuiltIn = bytes[index++];		
				// The last read uses an array index, so an array ending at index + 3 throws here
				// and the method returns false.
				iLevel = bytes[index];		
			}
			catch{return false;}
			return true;
		}
	}
}
