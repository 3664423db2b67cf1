/*
 * Converts a 2-byte record holding one default column width to and from bytes, and can copy it
 * onto another instance. SetBytes reads the word at the given offset and remembers that offset in
 * index. GetBytes writes the word into a fixed 2-byte buffer.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// DEFCOLWIDTH レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class DEFCOLWIDTH : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 2;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>DEFCOLWIDTHレコードを表すクラス<br/>
		/// 番地0-1（ワード）<br/>
		/// デフォルトの列幅。<br/>
		/// </para>
		/// </summary>
		internal ushort cchdefColWidth = 8;

		public DEFCOLWIDTH()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// DEFCOLWIDTH構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">DEFCOLWIDTH構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public DEFCOLWIDTH(byte[] bytes)
		{
			// The result of SetBytes is ignored. If the conversion throws, no assignment happens
			// and the width keeps its default of 8.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// DEFCOLWIDTH構造体を表す
		/// </summary>
		/// <param name="bytes">DEFCOLWIDTH構造体に対応付けるバイト配列</param>
		/// <param name="index">DEFCOLWIDTH構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public DEFCOLWIDTH(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:DEFCOLWIDTHレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// GetBuffer returns the whole 2-byte array because the stream wraps it with a publicly
			// visible buffer.
			using(MemoryStream stream = new MemoryStream(new byte[2],0,2,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(cchdefColWidth),0,2);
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
			// Only the start offset is stored; the width occupies index and index + 1.
			this.index = index;
			try
			{
				cchdefColWidth = XlsBitConverter.ToUInt16(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref DEFCOLWIDTH destination)
		{
			// Only the width is copied; destination keeps its own index.
			destination.cchdefColWidth = cchdefColWidth;
		}
	}
}
