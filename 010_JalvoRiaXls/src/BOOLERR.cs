/*
 * Maps an 8-byte cell record to fields and back: row, column and XF index, then two single-byte
 * values. SetBytes reads the fields in order from a start offset and keeps that offset in index.
 * GetBytes writes the fields in the same order into a fixed 8-byte buffer. Both directions must
 * stay in step, so a field added to one needs the same offset and width in the other.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// BOOLERR レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class BOOLERR : XlsBase
	{
		//-------------------------------------------------------
		// 定数
		//-------------------------------------------------------
		internal const byte RECORD_SIZE = 8;
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>BOOLERRレコードクラス</para>
		/// </summary>
		internal ushort rw;
		internal ushort col;
		internal short ixfe;
		internal byte bBoolErr;
		internal byte fError;

		public BOOLERR()
			: base()
		{
		}
		//-------------------------------------------------------
		/// <summary>
		/// BOOLERR構造体。bytes()【0番地から】では、初期化されます。
		/// </summary>
		/// <param name="bytes">BOOLERR構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public BOOLERR(byte[] bytes)
		{
			// The result of SetBytes is dropped. On a too-short array, the fields read before the
			// exception keep their new values and the rest stay zero.
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		/// <summary>
		/// BOOLERR構造体を表す
		/// </summary>
		/// <param name="bytes">BOOLERR構造体に対応付けるバイト配列</param>
		/// <param name="index">BOOLERR構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public BOOLERR(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:BOOLERRレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// The stream wraps a fixed 8-byte array with a publicly visible buffer, so GetBuffer
			// returns exactly those bytes. That is 2+2+2 for rw, col and ixfe, then one byte each
			// for bBoolErr and fError.
			using(MemoryStream stream = new MemoryStream(new byte[8],0,8,true,true))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(rw),0,2);
					stream.Write(BitConverter.GetBytes(col),0,2);
					stream.Write(BitConverter.GetBytes(ixfe),0,2);
					stream.WriteByte(bBoolErr);
					stream.WriteByte(fError);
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
			// The field keeps the start offset while the parameter moves on as a cursor; for index
			// 10 the fields are read at 10, 12, 14, 16 and 17.
			this.index = index;
			try
			{
				rw = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				col = XlsBitConverter.ToUInt16(bytes,index);	index += 2;
				ixfe = XlsBitConverter.ToInt16(bytes,index);	index += 2;
				bBoolErr = bytes[index++];
				fError = bytes[index];
			}
			catch{return false;}
			return true;
		}
	}
}
