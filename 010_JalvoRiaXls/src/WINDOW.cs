/*
 * Converts a 10-byte window record to fields and back, and copies it onto another instance. The
 * record holds five words: a position x and y, the top row, the left column and the active pane.
 * SetBytes reads the words in that order from a start offset and remembers the offset in index.
 * GetBytes writes them in the same order into a fixed 10-byte buffer.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// WINDOW レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class WINDOW : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 10;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// WINDOW レコードを表すクラス
		/// <para>
		/// 番地 0-1 （ワード）x<br/>
		/// </para>
		/// <para>
		/// 番地 2-3 （ワード）y<br/>
		/// </para>
		/// <para>
		/// 番地 4-5 （ワード）上部の行の行番（rwTop）<br/>
		/// </para>
		/// <para>
		/// 番地 6-7 （ワード）左の列の列番地<br/>
		/// </para>
		/// <para>
		/// 番地 8-9 （ワード）アクティブな区画<br/>
		/// </para>
		/// </summary>
		internal ushort x;
		internal ushort y;
		internal ushort rwTop;
		internal ushort colLeft;
		/// <summary>
		/// All five words are 0 for a new instance, so GetBytes on one yields ten zero bytes.
		/// </summary>
		internal ushort pnnAct;

		public WINDOW()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// WINDOW構造体を表す
		/// </summary>
		/// <param name="bytes">WINDOW構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public WINDOW(byte[] bytes)
		{
			// The result of SetBytes is ignored. On a short array, the words read before the
			// failure keep their values and the rest stay 0.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// WINDOW構造体を表す
		/// </summary>
		/// <param name="bytes">WINDOW構造体に対応付けるバイト配列</param>
		/// <param name="index">WINDOW構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public WINDOW(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:WINDOWレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// Five words at offsets 0, 2, 4, 6 and 8 fill the 10-byte buffer exactly, and
			// GetBuffer returns that array.
			using(MemoryStream stream = new MemoryStream(new byte[10],0,10,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(x),0,2);
					stream.Write(BitConverter.GetBytes(y),0,2);
					stream.Write(BitConverter.GetBytes(rwTop),0,2);
					stream.Write(BitConverter.GetBytes(colLeft),0,2);
					stream.Write(BitConverter.GetBytes(pnnAct),0,2);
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
			// The parameter serves as a cursor from here on; for index 20, the words come from 20,
			// 22, 24, 26 and 28.
			this.index = index;
			try
			{
				x = XlsBitConverter.ToUInt16(bytes,index);		index += 2;	
				y = XlsBitConverter.ToUInt16(bytes,index);		index += 2;	
				rwTop = XlsBitConverter.ToUInt16(bytes,index);		index += 2;	
				colLeft = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	
				pnnAct = XlsBitConverter.ToUInt16(bytes,index);	
			}
			catch{return false;}
			return true;
		}
		//-------------------------------------------------------
		// bw:インスタンスをdestinationにコピーします
		//-------------------------------------------------------
		internal void CopyTo(ref WINDOW destination)
		{
			// Copies the five values only, so destination keeps its own index.
			destination.x = x;
			destination.y = y;
			destination.rwTop = rwTop;
			destination.colLeft = colLeft;
			destination.pnnAct = pnnAct;
		}
	}
}
