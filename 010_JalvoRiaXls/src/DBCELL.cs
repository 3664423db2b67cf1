/*
 * Holds a block record of one 4-byte value followed by up to 32 two-byte offsets, and converts it
 * to and from bytes. SetBytes sizes rgdb from the bytes left after the first field. GetBytes
 * writes 4 plus two per entry, so its result is only as long as what was read or set.
 */
using System;
using System.IO;
namespace JalvoRia.Xls
{
	//-----------------------------------------------------------
	/// <summary>
	/// DBCELL レコードを表すクラスです。
	/// </summary>
	//-----------------------------------------------------------
	internal class DBCELL : XlsBase
	{
		//-------------------------------------------------------
		// メンバ
		//-------------------------------------------------------
		/// <summary>
		/// <para>DBCELLレコードを表すクラス</para>
		/// <para>
		/// 番地0-3（ロングワード）
		/// </para>
		/// <para>
		/// 番地4-n（ワードの配列）行ブロック全体での行レコードへのオフセットの配列です。<br/>
		/// </para>
		/// </summary>
		internal int dbRtrw;
		/// <summary>
		/// Starts as 32 zeros; SetBytes replaces it with an array of 0 to 32 entries, and GetBytes
		/// writes whatever length it holds.
		/// </summary>
		internal ushort[] rgdb = new ushort[32];

		public DBCELL()
			: base()
		{
		}
		/// <summary>
		/// Returns the instance to the state of a new one: dbRtrw zero and 32 zero offsets, which
		/// GetBytes then writes as 68 bytes.
		/// </summary>
		internal void Initialize()
		{
			dbRtrw = 0;
			rgdb = new ushort[32];
		}
		//-------------------------------------------------------
		// DBCELL構造体を表します。
		// bytes()【0番地から】では、初期化されます。
		/// <param name="bytes">DBCELL構造体に対応付けるバイト配列</param>
		//-------------------------------------------------------
		public DBCELL(byte[] bytes)
		{
			SetBytes(bytes);
		}
		//-------------------------------------------------------
		// DBCELL構造体を表します。
		/// <param name="bytes">DBCELL構造体に対応付けるバイト配列</param>
		/// <param name="index">DBCELL構造体に対応付けるバイト配列の初期インデックス</param>
		//-------------------------------------------------------
		public DBCELL(byte[] bytes,int index)
		{
			SetBytes(bytes,index);
		}
		//-------------------------------------------------------
		// br:DBCELLレコードのバイト表現を返します。
		//-------------------------------------------------------
		internal override byte[] GetBytes()
		{
			// This stream is expandable with a capacity of 68 (4 + 32 × 2); ToArray returns
			// only the bytes actually written, so the length follows the number of words.
			using(MemoryStream stream = new MemoryStream(68))
			{
				try
				{
					stream.Write(BitConverter.GetBytes(dbRtrw),0,4);
					foreach(ushort val in rgdb)
						stream.Write(BitConverter.GetBytes(val),0,2);
					return stream.ToArray();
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
				dbRtrw = XlsBitConverter.ToInt32(bytes,index);	index += 4;	// 番地0-3（ロングワード）
				// The count comes from the array length, so bytes must end where the record ends.
				// A 14-byte array read from 0 gives (14 - 4) / 2 = 5 offsets and a 14-byte result
				// from GetBytes. An odd trailing byte is dropped, and words beyond the 32nd are
				// ignored.
				rgdb = new ushort[ Math.Min(32, (bytes.Length - index) / 2)];
				for(int i = 0;i < rgdb.Length;i++)
				{	// 番地4-n（ワードの配列）
					rgdb[i] = XlsBitConverter.ToUInt16(bytes,index);	index += 2;	
				}
			}
			catch{return false;}
			return true;
		}
	}
}
