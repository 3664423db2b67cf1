/*
 * Converts a 2-byte record holding one bit-field word to and from bytes, and copies it onto
 * another instance. SetBytes reads the word at a start offset and records that offset in index.
 * GetBytes writes it into a fixed 2-byte buffer.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// WSBOOL レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class WSBOOL : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 2;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// WSBOOLレコードを表すクラス
		/// <para>
		/// 番地0-1（ワード）行の概要の記号の位置を決定、<br/>
		/// ページ最適化メソッドを決定、<br/>
		/// 列のトレール番号を列の概要と決定変更ページ、<br/>
		/// シートの概要と詳細の記号を決定、<br/>
		/// 行見出しと列見出しを表示するかを決定<br/>
		/// 詳細を表示<br/>
		/// ビットフィールド
		/// </para>
		/// </summary>
		internal ushort grbit = 0x04C1;

		/// <summary>
		/// A new instance keeps grbit at its initial value of 0x04C1 until SetBytes reads a word or
		/// a caller assigns one.
		/// </summary>
		public WSBOOL()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// WSBOOL構造体を表す bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">WSBOOL構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public WSBOOL(byte[] bytes)
		{
			// The result of SetBytes is ignored; if the read throws, grbit keeps 0x04C1.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// WSBOOL構造体を表す
		/// </summary>
		/// <param name="bytes">WSBOOL構造体に対応付けるバイト配列</param>
		/// <param name="index">WSBOOL構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public WSBOOL(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:WSBOOLレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The buffer fits exactly one word, and GetBuffer returns that array.
			using(MemoryStream stream = new MemoryStream(new byte[2],0,2,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(grbit),0,2);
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
				// If the conversion throws, the catch returns false and grbit is unchanged.
				grbit = XlsBitConverter.ToUInt16(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref WSBOOL destination)
		{
			// Copies the word only; destination.index is not changed.
			destination.grbit = grbit;
		}
	}
}
