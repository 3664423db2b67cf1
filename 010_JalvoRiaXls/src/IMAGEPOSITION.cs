/*
 * Holds an image's anchor as nine 16-bit values and converts it to and from an 18-byte record.
 * SetBytes reads the fields in the same order GetBytes writes them, two bytes each, and CopyTo
 * copies all nine into another instance. Unlike the record classes beside it, it does not derive
 * from XlsBase and keeps no source buffer or offset.
 */
using System;
using System.IO;
using System.Text;

namespace JalvoRia.Xls
{
	/// <summary>
	/// 画像位置座標管理用
	/// </summary>
	public class IMAGEPOSITION
	{
		/// <summary>
		/// 18 bytes is nine two-byte fields; GetBytes writes into an array of exactly this size, so
		/// a new field would need this raised too.
		/// </summary>
		internal const Byte RECORD_SIZE = 18;

		public UInt16 wRsv1 = 0;

		public UInt16 sx_cellno = 0;

		public UInt16 sx_ofs_per1024 = 0;

		public UInt16 sy_cellno = 0;

		public UInt16 sy_ofs_per256 = 0;

		public UInt16 ex_cellno = 0;

		/// <summary>
		/// 0x3ff is 1023, the largest value below 1024, and 0xff below is 255, the largest below
		/// 256, so a default position ends at the top of both end-offset ranges.
		/// </summary>
		public UInt16 ex_ofs_per1024 = 0x3ff;

		public UInt16 ey_cellno = 0;

		public UInt16 ey_ofs_per256 = 0xff;

		/// <summary>
		/// ctor
		/// </summary>
		public IMAGEPOSITION()
		{
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		public IMAGEPOSITION(byte[] bytes)
		{
			this.SetBytes(bytes);
		}

		/// <summary>
		/// ctor
		/// </summary>
		/// <param name="bytes">参照バイト列</param>
		/// <param name="index">開始位置</param>
		public IMAGEPOSITION(byte[] bytes,int index)
		{
			this.SetBytes(bytes,index);
		}

		/// <summary>
		/// バイト列返却
		/// </summary>
		/// <returns>バイト列</returns>
		internal byte[] GetBytes()
		{
			// The stream wraps a fixed 18-byte array and cannot grow, so writing past it throws
			// and the catch returns null; GetBuffer returns that whole array.
			using (MemoryStream stream1 = new MemoryStream(new byte[IMAGEPOSITION.RECORD_SIZE], 0, IMAGEPOSITION.RECORD_SIZE, true, true))
			{
				try
				{
					stream1.Write(BitConverter.GetBytes(this.wRsv1), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.sx_cellno), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.sx_ofs_per1024), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.sy_cellno), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.sy_ofs_per256), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.ex_cellno), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.ex_ofs_per1024), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.ey_cellno), 0, 2);
					stream1.Write(BitConverter.GetBytes(this.ey_ofs_per256), 0, 2);

					return stream1.GetBuffer();
				}
				catch
				{
					return (null);
				}
			}
		}

		/// <summary>
		/// バイト列設定
		/// </summary>
		/// <param name="bytes">設定バイト列</param>
		/// <returns>設定成功有無</returns>
		internal bool SetBytes(byte[] bytes)
		{
			return(this.SetBytes(bytes, 0));
		}

		/// <summary>
		///  バイト列設定
		/// </summary>
		/// <param name="bytes">設定バイト列</param>
		/// <param name="index">開始位置</param>
		/// <returns>設定成功有無</returns>
		internal bool SetBytes(byte[] bytes, int index)
		{
			// A null buffer returns false before any field is changed.
			if ( bytes == null )return(false);
			
			// If a read throws, false is returned and the fields read before it keep their new
			// values.
			try
			{
				wRsv1 = XlsBitConverter.ToUInt16(bytes, index);
				index += 2;

				this.sx_cellno = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.sx_ofs_per1024 = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.sy_cellno = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.sy_ofs_per256 = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.ex_cellno = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.ex_ofs_per1024 = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.ey_cellno = XlsBitConverter.ToUInt16(bytes,index);
				index += 2;

				this.ey_ofs_per256 = XlsBitConverter.ToUInt16(bytes,index);
				return(true);
			}
			catch
			{
				return(false);
			}
		}

		/// <summary>
		/// other IMAGEPOSITION
		/// </summary>
		internal void CopyTo(ref IMAGEPOSITION destination)
		{
			// destination must not be null; the ref is never reassigned, so only its fields
			// change.
			destination.wRsv1        = this.wRsv1;
			destination.sx_cellno    = this.sx_cellno;
			destination.sx_ofs_per1024 = this.sx_ofs_per1024;
			destination.sy_cellno    = this.sy_cellno;
			destination.sy_ofs_per256 = this.sy_ofs_per256;
			destination.ex_cellno    = this.ex_cellno;
			destination.ex_ofs_per1024 = this.ex_ofs_per1024;
			destination.ey_cellno    = this.ey_cellno;
			destination.ey_ofs_per256 = this.ey_ofs_per256;
		}
	}
}
